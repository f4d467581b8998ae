Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents stammdatenpanel As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup8 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonGroupBox3 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonTextBox6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox4 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonTextBox13 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox14 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox15 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox7 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox8 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox9 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox10 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox11 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox12 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel7 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonNavigator4 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage12 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage13 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonLabel10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel14 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox19 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox20 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox21 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox22 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox23 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox24 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel15 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox25 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel16 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents mahntextbox1 As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonTextBox26 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel18 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel17 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox27 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox28 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonTextBox29 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel19 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel20 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents mahntextbox2 As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonNavigator5 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage14 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage15 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents kundeneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton

    Private Sub CreateStammdatenpanel()
        Me.stammdatenpanel = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonNavigator4 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage12 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonNavigator5 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage14 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroupBox3 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel7 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox6 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel5 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox5 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel10 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox4 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel11 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox3 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox1 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox2 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel8 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel22 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroupBox4 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel12 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox13 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel13 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox14 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel14 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox15 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox7 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox8 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox9 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox10 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox11 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox12 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel6 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox69 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox17 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonTextBox77 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox78 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox79 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox80 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox81 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox82 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel197 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox83 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel202 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox84 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel206 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox85 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel208 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox86 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel83 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox87 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel84 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox89 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel28 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox57 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox18 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel27 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox91 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel9 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox88 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox90 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox38 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.sdfirmaspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonPage15 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonGroupBox40 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel198 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel199 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.stammskontoprozenttb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.stammskontotagetb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.spzuechtergroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel209 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox68 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel78 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonButton73 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel79 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel80 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel81 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel82 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonGroupBox46 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel194 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel195 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox44 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonGroupBox47 = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel196 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox45 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel201 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox46 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel204 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox60 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel207 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox67 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.sdrabattespeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonPage13 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonTextBox19 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox20 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox21 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox22 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox23 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox24 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel15 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox25 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel16 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.mahntextbox1 = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonTextBox26 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel18 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel17 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox27 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel200 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox28 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonTextBox29 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel19 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonLabel20 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.mahntextbox2 = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonLabel210 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.stammdatenruecklasttb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel153 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonTextBox39 = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel193 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.stammdatenruecklastzztb = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.sdmahnwesenspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonPage20 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonNavigator12 = New ComponentFactory.Krypton.Navigator.KryptonNavigator()
        Me.KryptonPage49 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel211 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rgneutextobenrtb = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonLabel214 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rgneutextuntenrtb = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonPage50 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel215 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rglstextuntenrtb = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonLabel216 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.rglstextobenrtb = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonPage51 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel217 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ListRbBottomRichBox = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonLabel218 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ListRbTopRichBox = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonPage52 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel219 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.BottomNoteTextBox = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonLabel220 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.TopNoteTextBox = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonPage48 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.KryptonLabel76 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.sdlstextuntentb = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonLabel119 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.sdabtextobentb = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.KryptonLabel115 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.sdagtextobentb = New ComponentFactory.Krypton.Toolkit.KryptonRichTextBox()
        Me.sdtextespeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonPage19 = New ComponentFactory.Krypton.Navigator.KryptonPage()
        Me.kggrid = New ComponentFactory.Krypton.Toolkit.KryptonDataGridView()
        Me.kgaendernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kgloeschenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kgneubutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kgdatengroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.KryptonLabel21 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.ConfirmationCheckBox = New ComponentFactory.Krypton.Toolkit.KryptonCheckBox()
        Me.CustomerNameTextBox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.ConfirmationGroup = New ComponentFactory.Krypton.Toolkit.KryptonGroupBox()
        Me.kgsuchbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kgadr1lab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.kgadr2lab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.kgname1lab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.kgname2lab = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.CustomerNumberLabel = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.kgspeichernbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.kgabbrechenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.ButtonSpecHeaderGroup8 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn8 = New ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn()
    End Sub

    Private Sub InitializeStammdatenpanel()
        Me.stammdatenpanel.SuspendLayout()
        'stammdatenpanel
        Me.stammdatenpanel.Panel.Controls.Add(Me.KryptonNavigator4)
        Me.stammdatenpanel.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup8})
        Me.stammdatenpanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.stammdatenpanel.Name = "stammdatenpanel"
        Me.stammdatenpanel.Size = New System.Drawing.Size(1248, 728)
        Me.stammdatenpanel.ValuesPrimary.Heading = "Stammdaten"
        Me.stammdatenpanel.Visible = False
        'KryptonNavigator4
        Me.KryptonNavigator4.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage12, Me.KryptonPage13, Me.KryptonPage20, Me.KryptonPage19})
        Me.KryptonNavigator4.Location = New System.Drawing.Point(6, 6)
        Me.KryptonNavigator4.Name = "KryptonNavigator4"
        Me.KryptonNavigator4.Size = New System.Drawing.Size(1234, 672)
        Me.stammdatenpanel.ResumeLayout(False)
        Me.stammdatenpanel.PerformLayout()
        'ButtonSpecHeaderGroup8
        Me.ButtonSpecHeaderGroup8.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup8.UniqueName = "ButtonSpecHeaderGroup8"
    End Sub

    Private Sub InitializeKryptonPage12()
        Me.KryptonPage12.SuspendLayout()
        'KryptonPage12
        Me.KryptonPage12.Controls.Add(Me.KryptonNavigator5)
        Me.KryptonPage12.Name = "KryptonPage12"
        Me.KryptonPage12.Text = "Firma"
        'KryptonNavigator5
        Me.KryptonNavigator5.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage14, Me.KryptonPage15})
        Me.KryptonNavigator5.Location = New System.Drawing.Point(6, 6)
        Me.KryptonNavigator5.Name = "KryptonNavigator5"
        Me.KryptonNavigator5.Size = New System.Drawing.Size(1194, 634)
        Me.KryptonPage12.ResumeLayout(False)
        Me.KryptonPage12.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage14()
        Me.KryptonPage14.SuspendLayout()
        Me.KryptonGroupBox3.SuspendLayout()
        Me.KryptonGroupBox4.SuspendLayout()
        Me.KryptonGroupBox17.SuspendLayout()
        Me.KryptonGroupBox18.SuspendLayout()
        'KryptonPage14
        Me.KryptonPage14.Controls.Add(Me.KryptonGroupBox3)
        Me.KryptonPage14.Controls.Add(Me.KryptonGroupBox4)
        Me.KryptonPage14.Controls.Add(Me.KryptonGroupBox17)
        Me.KryptonPage14.Controls.Add(Me.KryptonGroupBox18)
        Me.KryptonPage14.Controls.Add(Me.sdfirmaspeichernbutton)
        Me.KryptonPage14.Name = "KryptonPage14"
        Me.KryptonPage14.Text = "Firmendaten"
        'KryptonGroupBox3
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonLabel7)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonTextBox6)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonLabel5)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonTextBox5)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonLabel10)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonTextBox4)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonLabel11)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonTextBox3)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonTextBox1)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonTextBox2)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonLabel8)
        Me.KryptonGroupBox3.Panel.Controls.Add(Me.KryptonLabel22)
        Me.KryptonGroupBox3.Location = New System.Drawing.Point(6, 38)
        Me.KryptonGroupBox3.Name = "KryptonGroupBox3"
        Me.KryptonGroupBox3.Size = New System.Drawing.Size(348, 194)
        Me.KryptonGroupBox3.Values.Heading = "Anschrift"
        'KryptonLabel7
        Me.KryptonLabel7.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel7.Name = "KryptonLabel7"
        Me.KryptonLabel7.Text = "Ort"
        'KryptonTextBox6
        Me.KryptonTextBox6.Location = New System.Drawing.Point(72, 6)
        Me.KryptonTextBox6.Name = "KryptonTextBox6"
        Me.KryptonTextBox6.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel5
        Me.KryptonLabel5.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel5.Name = "KryptonLabel5"
        Me.KryptonLabel5.Text = "PLZ"
        'KryptonTextBox5
        Me.KryptonTextBox5.Location = New System.Drawing.Point(72, 32)
        Me.KryptonTextBox5.Name = "KryptonTextBox5"
        Me.KryptonTextBox5.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel10
        Me.KryptonLabel10.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel10.Name = "KryptonLabel10"
        Me.KryptonLabel10.Text = "Zusatz 2"
        'KryptonTextBox4
        Me.KryptonTextBox4.Location = New System.Drawing.Point(72, 58)
        Me.KryptonTextBox4.Name = "KryptonTextBox4"
        Me.KryptonTextBox4.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel11
        Me.KryptonLabel11.Location = New System.Drawing.Point(6, 87)
        Me.KryptonLabel11.Name = "KryptonLabel11"
        Me.KryptonLabel11.Text = "Zusatz"
        'KryptonTextBox3
        Me.KryptonTextBox3.Location = New System.Drawing.Point(72, 84)
        Me.KryptonTextBox3.Name = "KryptonTextBox3"
        Me.KryptonTextBox3.Size = New System.Drawing.Size(260, 20)
        'KryptonTextBox1
        Me.KryptonTextBox1.Location = New System.Drawing.Point(72, 136)
        Me.KryptonTextBox1.Name = "KryptonTextBox1"
        Me.KryptonTextBox1.Size = New System.Drawing.Size(260, 20)
        'KryptonTextBox2
        Me.KryptonTextBox2.Location = New System.Drawing.Point(72, 110)
        Me.KryptonTextBox2.Name = "KryptonTextBox2"
        Me.KryptonTextBox2.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel8
        Me.KryptonLabel8.Location = New System.Drawing.Point(6, 113)
        Me.KryptonLabel8.Name = "KryptonLabel8"
        Me.KryptonLabel8.Text = "Firma"
        'KryptonLabel22
        Me.KryptonLabel22.Location = New System.Drawing.Point(6, 139)
        Me.KryptonLabel22.Name = "KryptonLabel22"
        Me.KryptonLabel22.Text = "Straße"
        'KryptonGroupBox4
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonLabel12)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonTextBox13)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonLabel13)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonTextBox14)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonLabel14)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonTextBox15)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonTextBox7)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonTextBox8)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonTextBox9)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonTextBox10)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonTextBox11)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonTextBox12)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonLabel6)
        Me.KryptonGroupBox4.Panel.Controls.Add(Me.KryptonTextBox69)
        Me.KryptonGroupBox4.Location = New System.Drawing.Point(360, 38)
        Me.KryptonGroupBox4.Name = "KryptonGroupBox4"
        Me.KryptonGroupBox4.Size = New System.Drawing.Size(348, 142)
        Me.KryptonGroupBox4.Values.Heading = "Kontakt"
        'KryptonLabel12
        Me.KryptonLabel12.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel12.Name = "KryptonLabel12"
        Me.KryptonLabel12.Text = "Telefon"
        'KryptonTextBox13
        Me.KryptonTextBox13.Location = New System.Drawing.Point(72, 6)
        Me.KryptonTextBox13.Name = "KryptonTextBox13"
        Me.KryptonTextBox13.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel13
        Me.KryptonLabel13.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel13.Name = "KryptonLabel13"
        Me.KryptonLabel13.Text = "Fax"
        'KryptonTextBox14
        Me.KryptonTextBox14.Location = New System.Drawing.Point(72, 32)
        Me.KryptonTextBox14.Name = "KryptonTextBox14"
        Me.KryptonTextBox14.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel14
        Me.KryptonLabel14.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel14.Name = "KryptonLabel14"
        Me.KryptonLabel14.Text = "E-Mail"
        'KryptonTextBox15
        Me.KryptonTextBox15.Location = New System.Drawing.Point(72, 58)
        Me.KryptonTextBox15.Name = "KryptonTextBox15"
        Me.KryptonTextBox15.Size = New System.Drawing.Size(260, 20)
        'KryptonTextBox7
        Me.KryptonTextBox7.Name = "KryptonTextBox7"
        Me.KryptonTextBox7.Visible = False
        'KryptonTextBox8
        Me.KryptonTextBox8.Name = "KryptonTextBox8"
        Me.KryptonTextBox8.Visible = False
        'KryptonTextBox9
        Me.KryptonTextBox9.Name = "KryptonTextBox9"
        Me.KryptonTextBox9.Visible = False
        'KryptonTextBox10
        Me.KryptonTextBox10.Name = "KryptonTextBox10"
        Me.KryptonTextBox10.Visible = False
        'KryptonTextBox11
        Me.KryptonTextBox11.Name = "KryptonTextBox11"
        Me.KryptonTextBox11.Visible = False
        'KryptonTextBox12
        Me.KryptonTextBox12.Name = "KryptonTextBox12"
        Me.KryptonTextBox12.Visible = False
        'KryptonLabel6
        Me.KryptonLabel6.Location = New System.Drawing.Point(6, 87)
        Me.KryptonLabel6.Name = "KryptonLabel6"
        Me.KryptonLabel6.Text = "Internet"
        'KryptonTextBox69
        Me.KryptonTextBox69.Location = New System.Drawing.Point(72, 84)
        Me.KryptonTextBox69.Name = "KryptonTextBox69"
        Me.KryptonTextBox69.Size = New System.Drawing.Size(260, 20)
        'KryptonGroupBox17
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox77)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox78)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox79)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox80)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox81)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox82)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonLabel197)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox83)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonLabel202)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox84)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonLabel206)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox85)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonLabel208)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox86)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonLabel83)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox87)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonLabel84)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox89)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonLabel28)
        Me.KryptonGroupBox17.Panel.Controls.Add(Me.KryptonTextBox57)
        Me.KryptonGroupBox17.Location = New System.Drawing.Point(714, 38)
        Me.KryptonGroupBox17.Name = "KryptonGroupBox17"
        Me.KryptonGroupBox17.Size = New System.Drawing.Size(397, 220)
        Me.KryptonGroupBox17.Values.Heading = "Register"
        'KryptonTextBox77
        Me.KryptonTextBox77.Name = "KryptonTextBox77"
        Me.KryptonTextBox77.Visible = False
        'KryptonTextBox78
        Me.KryptonTextBox78.Name = "KryptonTextBox78"
        Me.KryptonTextBox78.Visible = False
        'KryptonTextBox79
        Me.KryptonTextBox79.Name = "KryptonTextBox79"
        Me.KryptonTextBox79.Visible = False
        'KryptonTextBox80
        Me.KryptonTextBox80.Name = "KryptonTextBox80"
        Me.KryptonTextBox80.Visible = False
        'KryptonTextBox81
        Me.KryptonTextBox81.Name = "KryptonTextBox81"
        Me.KryptonTextBox81.Visible = False
        'KryptonTextBox82
        Me.KryptonTextBox82.Name = "KryptonTextBox82"
        Me.KryptonTextBox82.Visible = False
        'KryptonLabel197
        Me.KryptonLabel197.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel197.Name = "KryptonLabel197"
        Me.KryptonLabel197.Text = "Bezeichnung"
        'KryptonTextBox83
        Me.KryptonTextBox83.Location = New System.Drawing.Point(121, 6)
        Me.KryptonTextBox83.Name = "KryptonTextBox83"
        Me.KryptonTextBox83.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel202
        Me.KryptonLabel202.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel202.Name = "KryptonLabel202"
        Me.KryptonLabel202.Text = "Bew."
        'KryptonTextBox84
        Me.KryptonTextBox84.Location = New System.Drawing.Point(121, 32)
        Me.KryptonTextBox84.Name = "KryptonTextBox84"
        Me.KryptonTextBox84.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel206
        Me.KryptonLabel206.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel206.Name = "KryptonLabel206"
        Me.KryptonLabel206.Text = "Registergericht"
        'KryptonTextBox85
        Me.KryptonTextBox85.Location = New System.Drawing.Point(121, 58)
        Me.KryptonTextBox85.Name = "KryptonTextBox85"
        Me.KryptonTextBox85.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel208
        Me.KryptonLabel208.Location = New System.Drawing.Point(6, 87)
        Me.KryptonLabel208.Name = "KryptonLabel208"
        Me.KryptonLabel208.Text = "Vorsteuer-Nr."
        'KryptonTextBox86
        Me.KryptonTextBox86.Location = New System.Drawing.Point(121, 84)
        Me.KryptonTextBox86.Name = "KryptonTextBox86"
        Me.KryptonTextBox86.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel83
        Me.KryptonLabel83.Location = New System.Drawing.Point(6, 113)
        Me.KryptonLabel83.Name = "KryptonLabel83"
        Me.KryptonLabel83.Text = "HR-Nummer"
        'KryptonTextBox87
        Me.KryptonTextBox87.Location = New System.Drawing.Point(121, 110)
        Me.KryptonTextBox87.Name = "KryptonTextBox87"
        Me.KryptonTextBox87.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel84
        Me.KryptonLabel84.Location = New System.Drawing.Point(6, 139)
        Me.KryptonLabel84.Name = "KryptonLabel84"
        Me.KryptonLabel84.Text = "Finanzamt-Nr."
        'KryptonTextBox89
        Me.KryptonTextBox89.Location = New System.Drawing.Point(121, 136)
        Me.KryptonTextBox89.Name = "KryptonTextBox89"
        Me.KryptonTextBox89.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel28
        Me.KryptonLabel28.Location = New System.Drawing.Point(6, 165)
        Me.KryptonLabel28.Name = "KryptonLabel28"
        Me.KryptonLabel28.Text = "Kbiz"
        'KryptonTextBox57
        Me.KryptonTextBox57.Location = New System.Drawing.Point(121, 162)
        Me.KryptonTextBox57.Name = "KryptonTextBox57"
        Me.KryptonTextBox57.Size = New System.Drawing.Size(260, 20)
        'KryptonGroupBox18
        Me.KryptonGroupBox18.Panel.Controls.Add(Me.KryptonLabel27)
        Me.KryptonGroupBox18.Panel.Controls.Add(Me.KryptonTextBox91)
        Me.KryptonGroupBox18.Panel.Controls.Add(Me.KryptonLabel9)
        Me.KryptonGroupBox18.Panel.Controls.Add(Me.KryptonTextBox88)
        Me.KryptonGroupBox18.Panel.Controls.Add(Me.KryptonTextBox90)
        Me.KryptonGroupBox18.Panel.Controls.Add(Me.KryptonTextBox38)
        Me.KryptonGroupBox18.Location = New System.Drawing.Point(6, 264)
        Me.KryptonGroupBox18.Name = "KryptonGroupBox18"
        Me.KryptonGroupBox18.Size = New System.Drawing.Size(355, 90)
        Me.KryptonGroupBox18.Values.Heading = "Steuer"
        'KryptonLabel27
        Me.KryptonLabel27.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel27.Name = "KryptonLabel27"
        Me.KryptonLabel27.Text = "USt-IdNr."
        'KryptonTextBox91
        Me.KryptonTextBox91.Location = New System.Drawing.Point(79, 6)
        Me.KryptonTextBox91.Name = "KryptonTextBox91"
        Me.KryptonTextBox91.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel9
        Me.KryptonLabel9.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel9.Name = "KryptonLabel9"
        Me.KryptonLabel9.Text = "USt."
        'KryptonTextBox88
        Me.KryptonTextBox88.Location = New System.Drawing.Point(79, 32)
        Me.KryptonTextBox88.Name = "KryptonTextBox88"
        Me.KryptonTextBox88.Size = New System.Drawing.Size(260, 20)
        'KryptonTextBox90
        Me.KryptonTextBox90.Name = "KryptonTextBox90"
        Me.KryptonTextBox90.Visible = False
        'KryptonTextBox38
        Me.KryptonTextBox38.Name = "KryptonTextBox38"
        Me.KryptonTextBox38.Visible = False
        'sdfirmaspeichernbutton
        Me.sdfirmaspeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.sdfirmaspeichernbutton.Name = "sdfirmaspeichernbutton"
        Me.sdfirmaspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.sdfirmaspeichernbutton.Text = "Speichern"
        Me.KryptonGroupBox18.ResumeLayout(False)
        Me.KryptonGroupBox18.PerformLayout()
        Me.KryptonGroupBox17.ResumeLayout(False)
        Me.KryptonGroupBox17.PerformLayout()
        Me.KryptonGroupBox4.ResumeLayout(False)
        Me.KryptonGroupBox4.PerformLayout()
        Me.KryptonGroupBox3.ResumeLayout(False)
        Me.KryptonGroupBox3.PerformLayout()
        Me.KryptonPage14.ResumeLayout(False)
        Me.KryptonPage14.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage13()
        Me.KryptonPage13.SuspendLayout()
        'KryptonPage13
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox19)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox20)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox21)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox22)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox23)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox24)
        Me.KryptonPage13.Controls.Add(Me.KryptonLabel15)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox25)
        Me.KryptonPage13.Controls.Add(Me.KryptonLabel16)
        Me.KryptonPage13.Controls.Add(Me.mahntextbox1)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox26)
        Me.KryptonPage13.Controls.Add(Me.KryptonLabel18)
        Me.KryptonPage13.Controls.Add(Me.KryptonLabel17)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox27)
        Me.KryptonPage13.Controls.Add(Me.KryptonLabel200)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox28)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox29)
        Me.KryptonPage13.Controls.Add(Me.KryptonLabel19)
        Me.KryptonPage13.Controls.Add(Me.KryptonLabel20)
        Me.KryptonPage13.Controls.Add(Me.mahntextbox2)
        Me.KryptonPage13.Controls.Add(Me.KryptonLabel210)
        Me.KryptonPage13.Controls.Add(Me.stammdatenruecklasttb)
        Me.KryptonPage13.Controls.Add(Me.KryptonLabel153)
        Me.KryptonPage13.Controls.Add(Me.KryptonTextBox39)
        Me.KryptonPage13.Controls.Add(Me.KryptonLabel193)
        Me.KryptonPage13.Controls.Add(Me.stammdatenruecklastzztb)
        Me.KryptonPage13.Controls.Add(Me.sdmahnwesenspeichernbutton)
        Me.KryptonPage13.Name = "KryptonPage13"
        Me.KryptonPage13.Text = "Mahnwesen"
        'KryptonTextBox19
        Me.KryptonTextBox19.Name = "KryptonTextBox19"
        Me.KryptonTextBox19.Visible = False
        'KryptonTextBox20
        Me.KryptonTextBox20.Name = "KryptonTextBox20"
        Me.KryptonTextBox20.Visible = False
        'KryptonTextBox21
        Me.KryptonTextBox21.Name = "KryptonTextBox21"
        Me.KryptonTextBox21.Visible = False
        'KryptonTextBox22
        Me.KryptonTextBox22.Name = "KryptonTextBox22"
        Me.KryptonTextBox22.Visible = False
        'KryptonTextBox23
        Me.KryptonTextBox23.Name = "KryptonTextBox23"
        Me.KryptonTextBox23.Visible = False
        'KryptonTextBox24
        Me.KryptonTextBox24.Name = "KryptonTextBox24"
        Me.KryptonTextBox24.Visible = False
        'KryptonLabel15
        Me.KryptonLabel15.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel15.Name = "KryptonLabel15"
        Me.KryptonLabel15.Text = "Steuer"
        'KryptonTextBox25
        Me.KryptonTextBox25.Location = New System.Drawing.Point(163, 6)
        Me.KryptonTextBox25.Name = "KryptonTextBox25"
        Me.KryptonTextBox25.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel16
        Me.KryptonLabel16.Location = New System.Drawing.Point(6, 116)
        Me.KryptonLabel16.Name = "KryptonLabel16"
        Me.KryptonLabel16.Text = "Mahntext 1"
        'mahntextbox1
        Me.mahntextbox1.Location = New System.Drawing.Point(6, 138)
        Me.mahntextbox1.Name = "mahntextbox1"
        Me.mahntextbox1.Size = New System.Drawing.Size(560, 110)
        'KryptonTextBox26
        Me.KryptonTextBox26.Location = New System.Drawing.Point(586, 6)
        Me.KryptonTextBox26.Name = "KryptonTextBox26"
        Me.KryptonTextBox26.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel18
        Me.KryptonLabel18.Location = New System.Drawing.Point(429, 9)
        Me.KryptonLabel18.Name = "KryptonLabel18"
        Me.KryptonLabel18.Text = "Steuernummer"
        'KryptonLabel17
        Me.KryptonLabel17.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel17.Name = "KryptonLabel17"
        Me.KryptonLabel17.Text = "Volksbank"
        'KryptonTextBox27
        Me.KryptonTextBox27.Location = New System.Drawing.Point(163, 32)
        Me.KryptonTextBox27.Name = "KryptonTextBox27"
        Me.KryptonTextBox27.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel200
        Me.KryptonLabel200.Location = New System.Drawing.Point(429, 35)
        Me.KryptonLabel200.Name = "KryptonLabel200"
        Me.KryptonLabel200.Text = "Sparda"
        'KryptonTextBox28
        Me.KryptonTextBox28.Location = New System.Drawing.Point(586, 32)
        Me.KryptonTextBox28.Name = "KryptonTextBox28"
        Me.KryptonTextBox28.Size = New System.Drawing.Size(260, 20)
        'KryptonTextBox29
        Me.KryptonTextBox29.Location = New System.Drawing.Point(163, 58)
        Me.KryptonTextBox29.Name = "KryptonTextBox29"
        Me.KryptonTextBox29.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel19
        Me.KryptonLabel19.Location = New System.Drawing.Point(6, 61)
        Me.KryptonLabel19.Name = "KryptonLabel19"
        Me.KryptonLabel19.Text = "Voranmeldung"
        'KryptonLabel20
        Me.KryptonLabel20.Location = New System.Drawing.Point(6, 254)
        Me.KryptonLabel20.Name = "KryptonLabel20"
        Me.KryptonLabel20.Text = "Mahntext 2"
        'mahntextbox2
        Me.mahntextbox2.Location = New System.Drawing.Point(6, 276)
        Me.mahntextbox2.Name = "mahntextbox2"
        Me.mahntextbox2.Size = New System.Drawing.Size(560, 364)
        'KryptonLabel210
        Me.KryptonLabel210.Location = New System.Drawing.Point(429, 61)
        Me.KryptonLabel210.Name = "KryptonLabel210"
        Me.KryptonLabel210.Text = "Rücklastschrift"
        'stammdatenruecklasttb
        Me.stammdatenruecklasttb.Location = New System.Drawing.Point(586, 58)
        Me.stammdatenruecklasttb.Name = "stammdatenruecklasttb"
        Me.stammdatenruecklasttb.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel153
        Me.KryptonLabel153.Location = New System.Drawing.Point(752, 61)
        Me.KryptonLabel153.Name = "KryptonLabel153"
        Me.KryptonLabel153.Text = "Kreissparkasse"
        'KryptonTextBox39
        Me.KryptonTextBox39.Location = New System.Drawing.Point(909, 58)
        Me.KryptonTextBox39.Name = "KryptonTextBox39"
        Me.KryptonTextBox39.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel193
        Me.KryptonLabel193.Location = New System.Drawing.Point(6, 87)
        Me.KryptonLabel193.Name = "KryptonLabel193"
        Me.KryptonLabel193.Text = "Rücklast-Zahlungsziel"
        'stammdatenruecklastzztb
        Me.stammdatenruecklastzztb.Location = New System.Drawing.Point(163, 84)
        Me.stammdatenruecklastzztb.Name = "stammdatenruecklastzztb"
        Me.stammdatenruecklastzztb.Size = New System.Drawing.Size(160, 20)
        'sdmahnwesenspeichernbutton
        Me.sdmahnwesenspeichernbutton.Location = New System.Drawing.Point(329, 84)
        Me.sdmahnwesenspeichernbutton.Name = "sdmahnwesenspeichernbutton"
        Me.sdmahnwesenspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.sdmahnwesenspeichernbutton.Text = "Speichern"
        Me.KryptonPage13.ResumeLayout(False)
        Me.KryptonPage13.PerformLayout()
    End Sub
End Class
