Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents vertraglalabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertraglabutton2 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents vertraglabutton1 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel155 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertraglabox7 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents vertraglabox6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents vertraglabox5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel157 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertraglabox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel160 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertraglabox3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel161 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents vertraglabox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents vertraglabox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents vertragverschicktbox12 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox11 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox10 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox09 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox08 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox07 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox06 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox05 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox04 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox03 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox02 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragverschicktbox01 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonGroupBox31 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonGroupBox32 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents vertragartikellabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents CalcFieldBox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents CalculationLabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents CalculationLabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents AmountTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents CalculationLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents CalculationPictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents vertragvorgaengerbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents vertragnachfolgerbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonPage28 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents stammdatenruecklasttb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel153 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonGroupBox33 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents ContractCheckBox02 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ContractCheckBox01 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonGroupBox34 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents ItemCheckBox04 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ItemCheckBox02 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ItemCheckBox03 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ItemCheckBox01 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox37 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox40 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonCheckBox41 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents vertragspruefungspanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup10 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents vpgelesenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents vploeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents vpdruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents vertragspruefungsgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonRibbonGroupTriple12 As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupTriple
    Friend WithEvents ribvertragspruefung As ComponentFactory.Krypton.Ribbon.KryptonRibbonGroupButton
    Friend WithEvents vpprueflaufbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel166 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel167 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel168 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel169 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub CreateVertragspruefungspanel()
        Me.vertragspruefungspanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.vpgelesenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.vploeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.vpdruckenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.vertragspruefungsgrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.vpprueflaufbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel166 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel167 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel168 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel169 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel170 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel171 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonButton74 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton75 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton76 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ButtonSpecHeaderGroup10 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
    End Sub

    Private Sub InitializeKryptonPage25()
        Me.KryptonPage25.SuspendLayout()
        Me.KryptonGroupBox31.SuspendLayout()
        Me.KryptonGroupBox32.SuspendLayout()
        'KryptonPage25
        Me.KryptonPage25.Controls.Add(Me.KryptonGroupBox31)
        Me.KryptonPage25.Controls.Add(Me.KryptonGroupBox32)
        Me.KryptonPage25.Name = "KryptonPage25"
        Me.KryptonPage25.Text = "Perioden"
        'KryptonGroupBox31
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.vertraglalabel1)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.vertraglabutton1)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.vertraglabutton2)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.KryptonLabel155)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.vertraglabox1)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.KryptonLabel57)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.vertraglabox2)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.KryptonLabel58)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.vertraglabox3)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.KryptonLabel157)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.vertraglabox4)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.KryptonLabel160)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.vertraglabox5)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.KryptonLabel161)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.vertraglabox6)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.KryptonLabel59)
        Me.KryptonGroupBox31.Panel.Controls.Add(Me.vertraglabox7)
        Me.KryptonGroupBox31.Location = New System.Drawing.Point(6, 6)
        Me.KryptonGroupBox31.Name = "KryptonGroupBox31"
        Me.KryptonGroupBox31.Size = New System.Drawing.Size(494, 174)
        Me.KryptonGroupBox31.Values.Heading = "Preise"
        'vertraglalabel1
        Me.vertraglalabel1.Location = New System.Drawing.Point(6, 6)
        Me.vertraglalabel1.Name = "vertraglalabel1"
        Me.vertraglalabel1.AutoSize = False
        Me.vertraglalabel1.Size = New System.Drawing.Size(220, 20)
        'vertraglabutton1
        Me.vertraglabutton1.Location = New System.Drawing.Point(232, 6)
        Me.vertraglabutton1.Name = "vertraglabutton1"
        Me.vertraglabutton1.Size = New System.Drawing.Size(80, 26)
        Me.vertraglabutton1.Text = ">"
        'vertraglabutton2
        Me.vertraglabutton2.Location = New System.Drawing.Point(318, 6)
        Me.vertraglabutton2.Name = "vertraglabutton2"
        Me.vertraglabutton2.Size = New System.Drawing.Size(80, 26)
        Me.vertraglabutton2.Text = "<"
        'KryptonLabel155
        Me.KryptonLabel155.Location = New System.Drawing.Point(6, 41)
        Me.KryptonLabel155.Name = "KryptonLabel155"
        Me.KryptonLabel155.Text = "Periode 7"
        'vertraglabox1
        Me.vertraglabox1.Location = New System.Drawing.Point(79, 116)
        Me.vertraglabox1.Name = "vertraglabox1"
        Me.vertraglabox1.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel57
        Me.KryptonLabel57.Location = New System.Drawing.Point(245, 41)
        Me.KryptonLabel57.Name = "KryptonLabel57"
        Me.KryptonLabel57.Text = "Periode 6"
        'vertraglabox2
        Me.vertraglabox2.Location = New System.Drawing.Point(318, 90)
        Me.vertraglabox2.Name = "vertraglabox2"
        Me.vertraglabox2.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel58
        Me.KryptonLabel58.Location = New System.Drawing.Point(6, 67)
        Me.KryptonLabel58.Name = "KryptonLabel58"
        Me.KryptonLabel58.Text = "Periode 5"
        'vertraglabox3
        Me.vertraglabox3.Location = New System.Drawing.Point(79, 90)
        Me.vertraglabox3.Name = "vertraglabox3"
        Me.vertraglabox3.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel157
        Me.KryptonLabel157.Location = New System.Drawing.Point(245, 67)
        Me.KryptonLabel157.Name = "KryptonLabel157"
        Me.KryptonLabel157.Text = "Periode 4"
        'vertraglabox4
        Me.vertraglabox4.Location = New System.Drawing.Point(318, 64)
        Me.vertraglabox4.Name = "vertraglabox4"
        Me.vertraglabox4.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel160
        Me.KryptonLabel160.Location = New System.Drawing.Point(6, 93)
        Me.KryptonLabel160.Name = "KryptonLabel160"
        Me.KryptonLabel160.Text = "Periode 3"
        'vertraglabox5
        Me.vertraglabox5.Location = New System.Drawing.Point(79, 64)
        Me.vertraglabox5.Name = "vertraglabox5"
        Me.vertraglabox5.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel161
        Me.KryptonLabel161.Location = New System.Drawing.Point(245, 93)
        Me.KryptonLabel161.Name = "KryptonLabel161"
        Me.KryptonLabel161.Text = "Periode 2"
        'vertraglabox6
        Me.vertraglabox6.Location = New System.Drawing.Point(318, 38)
        Me.vertraglabox6.Name = "vertraglabox6"
        Me.vertraglabox6.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel59
        Me.KryptonLabel59.Location = New System.Drawing.Point(6, 119)
        Me.KryptonLabel59.Name = "KryptonLabel59"
        Me.KryptonLabel59.Text = "Periode 1"
        'vertraglabox7
        Me.vertraglabox7.Location = New System.Drawing.Point(79, 38)
        Me.vertraglabox7.Name = "vertraglabox7"
        Me.vertraglabox7.Size = New System.Drawing.Size(160, 20)
        'KryptonGroupBox32
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox01)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox02)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox03)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox04)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox05)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox06)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox07)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox08)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox09)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox10)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox11)
        Me.KryptonGroupBox32.Panel.Controls.Add(Me.vertragverschicktbox12)
        Me.KryptonGroupBox32.Location = New System.Drawing.Point(506, 6)
        Me.KryptonGroupBox32.Name = "KryptonGroupBox32"
        Me.KryptonGroupBox32.Size = New System.Drawing.Size(566, 94)
        Me.KryptonGroupBox32.Values.Heading = "Verschickt"
        'vertragverschicktbox01
        Me.vertragverschicktbox01.Location = New System.Drawing.Point(6, 6)
        Me.vertragverschicktbox01.Name = "vertragverschicktbox01"
        Me.vertragverschicktbox01.Text = "Jan"
        'vertragverschicktbox02
        Me.vertragverschicktbox02.Location = New System.Drawing.Point(61, 6)
        Me.vertragverschicktbox02.Name = "vertragverschicktbox02"
        Me.vertragverschicktbox02.Text = "Feb"
        'vertragverschicktbox03
        Me.vertragverschicktbox03.Location = New System.Drawing.Point(116, 6)
        Me.vertragverschicktbox03.Name = "vertragverschicktbox03"
        Me.vertragverschicktbox03.Text = "Mär"
        'vertragverschicktbox04
        Me.vertragverschicktbox04.Location = New System.Drawing.Point(171, 6)
        Me.vertragverschicktbox04.Name = "vertragverschicktbox04"
        Me.vertragverschicktbox04.Text = "Apr"
        'vertragverschicktbox05
        Me.vertragverschicktbox05.Location = New System.Drawing.Point(226, 6)
        Me.vertragverschicktbox05.Name = "vertragverschicktbox05"
        Me.vertragverschicktbox05.Text = "Mai"
        'vertragverschicktbox06
        Me.vertragverschicktbox06.Location = New System.Drawing.Point(281, 6)
        Me.vertragverschicktbox06.Name = "vertragverschicktbox06"
        Me.vertragverschicktbox06.Text = "Jun"
        'vertragverschicktbox07
        Me.vertragverschicktbox07.Location = New System.Drawing.Point(336, 6)
        Me.vertragverschicktbox07.Name = "vertragverschicktbox07"
        Me.vertragverschicktbox07.Text = "Jul"
        'vertragverschicktbox08
        Me.vertragverschicktbox08.Location = New System.Drawing.Point(391, 6)
        Me.vertragverschicktbox08.Name = "vertragverschicktbox08"
        Me.vertragverschicktbox08.Text = "Aug"
        'vertragverschicktbox09
        Me.vertragverschicktbox09.Location = New System.Drawing.Point(446, 6)
        Me.vertragverschicktbox09.Name = "vertragverschicktbox09"
        Me.vertragverschicktbox09.Text = "Sep"
        'vertragverschicktbox10
        Me.vertragverschicktbox10.Location = New System.Drawing.Point(501, 6)
        Me.vertragverschicktbox10.Name = "vertragverschicktbox10"
        Me.vertragverschicktbox10.Text = "Okt"
        'vertragverschicktbox11
        Me.vertragverschicktbox11.Location = New System.Drawing.Point(6, 34)
        Me.vertragverschicktbox11.Name = "vertragverschicktbox11"
        Me.vertragverschicktbox11.Text = "Nov"
        'vertragverschicktbox12
        Me.vertragverschicktbox12.Location = New System.Drawing.Point(61, 34)
        Me.vertragverschicktbox12.Name = "vertragverschicktbox12"
        Me.vertragverschicktbox12.Text = "Dez"
        Me.KryptonGroupBox32.ResumeLayout(False)
        Me.KryptonGroupBox32.PerformLayout()
        Me.KryptonGroupBox31.ResumeLayout(False)
        Me.KryptonGroupBox31.PerformLayout()
        Me.KryptonPage25.ResumeLayout(False)
        Me.KryptonPage25.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage28()
        Me.KryptonPage28.SuspendLayout()
        'KryptonPage28
        Me.KryptonPage28.Controls.Add(Me.KryptonLabel60)
        Me.KryptonPage28.Controls.Add(Me.CalcFieldBox4)
        Me.KryptonPage28.Controls.Add(Me.CalculationLabel1)
        Me.KryptonPage28.Controls.Add(Me.CalculationLabel3)
        Me.KryptonPage28.Controls.Add(Me.KryptonLabel67)
        Me.KryptonPage28.Controls.Add(Me.AmountTextBox)
        Me.KryptonPage28.Controls.Add(Me.CalculationLabel5)
        Me.KryptonPage28.Controls.Add(Me.CalculationPictureBox6)
        Me.KryptonPage28.Name = "KryptonPage28"
        Me.KryptonPage28.Text = "Kalkulation"
        'KryptonLabel60
        Me.KryptonLabel60.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel60.Name = "KryptonLabel60"
        Me.KryptonLabel60.Text = "Wert 4"
        'CalcFieldBox4
        Me.CalcFieldBox4.Location = New System.Drawing.Point(58, 6)
        Me.CalcFieldBox4.Name = "CalcFieldBox4"
        Me.CalcFieldBox4.Size = New System.Drawing.Size(160, 20)
        'CalculationLabel1
        Me.CalculationLabel1.Location = New System.Drawing.Point(224, 6)
        Me.CalculationLabel1.Name = "CalculationLabel1"
        Me.CalculationLabel1.Text = "Betrag"
        'CalculationLabel3
        Me.CalculationLabel3.Location = New System.Drawing.Point(278, 6)
        Me.CalculationLabel3.Name = "CalculationLabel3"
        Me.CalculationLabel3.Text = "Anzahl"
        'KryptonLabel67
        Me.KryptonLabel67.Location = New System.Drawing.Point(332, 9)
        Me.KryptonLabel67.Name = "KryptonLabel67"
        Me.KryptonLabel67.Text = "Text"
        'AmountTextBox
        Me.AmountTextBox.Location = New System.Drawing.Point(384, 6)
        Me.AmountTextBox.Name = "AmountTextBox"
        Me.AmountTextBox.Size = New System.Drawing.Size(260, 20)
        'CalculationLabel5
        Me.CalculationLabel5.Location = New System.Drawing.Point(650, 6)
        Me.CalculationLabel5.Name = "CalculationLabel5"
        Me.CalculationLabel5.Text = "Summe"
        'CalculationPictureBox6
        Me.CalculationPictureBox6.Location = New System.Drawing.Point(697, 6)
        Me.CalculationPictureBox6.Name = "CalculationPictureBox6"
        Me.CalculationPictureBox6.Size = New System.Drawing.Size(48, 48)
        Me.KryptonPage28.ResumeLayout(False)
        Me.KryptonPage28.PerformLayout()
    End Sub

    Private Sub InitializeVertragspruefungspanel()
        Me.vertragspruefungspanel.SuspendLayout()
        'vertragspruefungspanel
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.vpgelesenbutton)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.vploeschenbutton)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.vpdruckenbutton)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.vertragspruefungsgrid)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.vpprueflaufbutton)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.KryptonLabel166)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.KryptonLabel167)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.KryptonLabel168)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.KryptonLabel169)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.KryptonLabel170)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.KryptonLabel171)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.KryptonButton74)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.KryptonButton75)
        Me.vertragspruefungspanel.Panel.Controls.Add(Me.KryptonButton76)
        Me.vertragspruefungspanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup10})
        Me.vertragspruefungspanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vertragspruefungspanel.Name = "vertragspruefungspanel"
        Me.vertragspruefungspanel.Size = New System.Drawing.Size(1248, 728)
        Me.vertragspruefungspanel.ValuesPrimary.Heading = "Vertragsprüfung"
        Me.vertragspruefungspanel.Visible = False
        'vpgelesenbutton
        Me.vpgelesenbutton.Location = New System.Drawing.Point(6, 6)
        Me.vpgelesenbutton.Name = "vpgelesenbutton"
        Me.vpgelesenbutton.Size = New System.Drawing.Size(80, 26)
        Me.vpgelesenbutton.Text = "Gelesen"
        'vploeschenbutton
        Me.vploeschenbutton.Location = New System.Drawing.Point(92, 6)
        Me.vploeschenbutton.Name = "vploeschenbutton"
        Me.vploeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.vploeschenbutton.Text = "Löschen"
        'vpdruckenbutton
        Me.vpdruckenbutton.Location = New System.Drawing.Point(178, 6)
        Me.vpdruckenbutton.Name = "vpdruckenbutton"
        Me.vpdruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.vpdruckenbutton.Text = "Drucken"
        'vertragspruefungsgrid
        Me.vertragspruefungsgrid.Location = New System.Drawing.Point(6, 38)
        Me.vertragspruefungsgrid.Name = "vertragspruefungsgrid"
        Me.vertragspruefungsgrid.Size = New System.Drawing.Size(1234, 640)
        Me.vertragspruefungsgrid.AllowUserToAddRows = False
        Me.vertragspruefungsgrid.Columns.Add("vertragspruefungsgridSpalte1", "Nr.")
        Me.vertragspruefungsgrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.vertragspruefungsgrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.vertragspruefungsgrid.Columns.Add("vertragspruefungsgridSpalte4", " ")
        Me.vertragspruefungsgrid.Columns.Add("vertragspruefungsgridSpalte5", " ")
        Me.vertragspruefungsgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'vpprueflaufbutton
        Me.vpprueflaufbutton.Location = New System.Drawing.Point(264, 6)
        Me.vpprueflaufbutton.Name = "vpprueflaufbutton"
        Me.vpprueflaufbutton.Size = New System.Drawing.Size(138, 26)
        Me.vpprueflaufbutton.Text = "Prüflauf starten"
        'KryptonLabel166
        Me.KryptonLabel166.Name = "KryptonLabel166"
        Me.KryptonLabel166.Visible = False
        'KryptonLabel167
        Me.KryptonLabel167.Name = "KryptonLabel167"
        Me.KryptonLabel167.Visible = False
        'KryptonLabel168
        Me.KryptonLabel168.Name = "KryptonLabel168"
        Me.KryptonLabel168.Visible = False
        'KryptonLabel169
        Me.KryptonLabel169.Name = "KryptonLabel169"
        Me.KryptonLabel169.Visible = False
        'KryptonLabel170
        Me.KryptonLabel170.Name = "KryptonLabel170"
        Me.KryptonLabel170.Visible = False
        'KryptonLabel171
        Me.KryptonLabel171.Name = "KryptonLabel171"
        Me.KryptonLabel171.Visible = False
        'KryptonButton74
        Me.KryptonButton74.Location = New System.Drawing.Point(408, 6)
        Me.KryptonButton74.Name = "KryptonButton74"
        Me.KryptonButton74.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton74.Text = "Alle gelesen"
        'KryptonButton75
        Me.KryptonButton75.Location = New System.Drawing.Point(524, 6)
        Me.KryptonButton75.Name = "KryptonButton75"
        Me.KryptonButton75.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton75.Text = "Alle löschen"
        'KryptonButton76
        Me.KryptonButton76.Location = New System.Drawing.Point(640, 6)
        Me.KryptonButton76.Name = "KryptonButton76"
        Me.KryptonButton76.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton76.Text = "Alle drucken"
        Me.vertragspruefungspanel.ResumeLayout(False)
        Me.vertragspruefungspanel.PerformLayout()
        'ButtonSpecHeaderGroup10
        Me.ButtonSpecHeaderGroup10.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup10.UniqueName = "ButtonSpecHeaderGroup10"
    End Sub
End Class
