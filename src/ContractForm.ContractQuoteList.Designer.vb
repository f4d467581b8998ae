Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents OrderCreatedCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents DataGridViewTextBoxColumn237 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn238 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn239 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn240 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn241 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn242 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn243 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn244 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn245 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn246 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn247 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn248 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn249 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArticleCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents ProcessingCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents SurchargeCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents lsangebotradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonPage62 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonButton31 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton32 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton33 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton34 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents agkdruckgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents diagsrvertraegecb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonButton35 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton36 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents agvpage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents agvvertragerzeugenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ContractCreatedCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel343 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel366 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents agvloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents SearchBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents agvdruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ContractGrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents agvneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonNavigator19 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage64 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage65 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents agvspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel367 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvartikelgruppecombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents agvlieferscheincb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents agvparametertb2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents agvparameterlab3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvparameterlab2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvparametertb1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents agvparameterlab1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DiscountTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel371 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents VatLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents agvartikelpb As System.Windows.Forms.PictureBox
    Friend WithEvents KryptonLabel373 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub InitializeAgvpage()
        Me.agvpage.SuspendLayout()
        'agvpage
        Me.agvpage.Controls.Add(Me.agvvertragerzeugenbutton)
        Me.agvpage.Controls.Add(Me.ContractCreatedCheckBox)
        Me.agvpage.Controls.Add(Me.KryptonLabel343)
        Me.agvpage.Controls.Add(Me.agvbispicker)
        Me.agvpage.Controls.Add(Me.KryptonLabel366)
        Me.agvpage.Controls.Add(Me.agvvonpicker)
        Me.agvpage.Controls.Add(Me.agvloeschenbutton)
        Me.agvpage.Controls.Add(Me.KryptonLabel358)
        Me.agvpage.Controls.Add(Me.SearchBox2)
        Me.agvpage.Controls.Add(Me.agvdruckenbutton)
        Me.agvpage.Controls.Add(Me.ContractGrid)
        Me.agvpage.Controls.Add(Me.agvneubutton)
        Me.agvpage.Controls.Add(Me.KryptonNavigator19)
        Me.agvpage.Controls.Add(Me.agvspeichernbutton)
        Me.agvpage.Name = "agvpage"
        Me.agvpage.Text = "Vertragsangebote"
        'agvvertragerzeugenbutton
        Me.agvvertragerzeugenbutton.Location = New System.Drawing.Point(6, 6)
        Me.agvvertragerzeugenbutton.Name = "agvvertragerzeugenbutton"
        Me.agvvertragerzeugenbutton.Size = New System.Drawing.Size(138, 26)
        Me.agvvertragerzeugenbutton.Text = "Vertrag erzeugen"
        'ContractCreatedCheckBox
        Me.ContractCreatedCheckBox.Location = New System.Drawing.Point(150, 6)
        Me.ContractCreatedCheckBox.Name = "ContractCreatedCheckBox"
        Me.ContractCreatedCheckBox.Text = "Vertrag erzeugt"
        'KryptonLabel343
        Me.KryptonLabel343.Location = New System.Drawing.Point(289, 9)
        Me.KryptonLabel343.Name = "KryptonLabel343"
        Me.KryptonLabel343.Text = "bis"
        'agvbispicker
        Me.agvbispicker.Location = New System.Drawing.Point(334, 6)
        Me.agvbispicker.Name = "agvbispicker"
        Me.agvbispicker.Size = New System.Drawing.Size(140, 20)
        'KryptonLabel366
        Me.KryptonLabel366.Location = New System.Drawing.Point(480, 9)
        Me.KryptonLabel366.Name = "KryptonLabel366"
        Me.KryptonLabel366.Text = "von"
        'agvvonpicker
        Me.agvvonpicker.Location = New System.Drawing.Point(525, 6)
        Me.agvvonpicker.Name = "agvvonpicker"
        Me.agvvonpicker.Size = New System.Drawing.Size(140, 20)
        'agvloeschenbutton
        Me.agvloeschenbutton.Location = New System.Drawing.Point(671, 6)
        Me.agvloeschenbutton.Name = "agvloeschenbutton"
        Me.agvloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.agvloeschenbutton.Text = "Löschen"
        'KryptonLabel358
        Me.KryptonLabel358.Location = New System.Drawing.Point(757, 9)
        Me.KryptonLabel358.Name = "KryptonLabel358"
        Me.KryptonLabel358.Text = "Suche"
        'SearchBox2
        Me.SearchBox2.Location = New System.Drawing.Point(802, 6)
        Me.SearchBox2.Name = "SearchBox2"
        Me.SearchBox2.Size = New System.Drawing.Size(260, 20)
        'agvdruckenbutton
        Me.agvdruckenbutton.Location = New System.Drawing.Point(1068, 6)
        Me.agvdruckenbutton.Name = "agvdruckenbutton"
        Me.agvdruckenbutton.Size = New System.Drawing.Size(80, 26)
        Me.agvdruckenbutton.Text = "Drucken"
        'ContractGrid
        Me.ContractGrid.Location = New System.Drawing.Point(6, 70)
        Me.ContractGrid.Name = "ContractGrid"
        Me.ContractGrid.Size = New System.Drawing.Size(1194, 190)
        Me.ContractGrid.AllowUserToAddRows = False
        Me.ContractGrid.Columns.Add("ContractGridSpalte1", " ")
        Me.ContractGrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn())
        Me.ContractGrid.Columns.Add("ContractGridSpalte3", " ")
        Me.ContractGrid.Columns.Add("ContractGridSpalte4", "Date")
        Me.ContractGrid.Columns.Add("ContractGridSpalte5", " ")
        Me.ContractGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'agvneubutton
        Me.agvneubutton.Location = New System.Drawing.Point(6, 38)
        Me.agvneubutton.Name = "agvneubutton"
        Me.agvneubutton.Size = New System.Drawing.Size(80, 26)
        Me.agvneubutton.Text = "Neu"
        'KryptonNavigator19
        Me.KryptonNavigator19.Pages.AddRange(New ComponentFactory.Krypton.Navigator.KryptonPage() {Me.KryptonPage64, Me.KryptonPage65, Me.KryptonPage66})
        Me.KryptonNavigator19.Location = New System.Drawing.Point(6, 266)
        Me.KryptonNavigator19.Name = "KryptonNavigator19"
        Me.KryptonNavigator19.Size = New System.Drawing.Size(1194, 374)
        'agvspeichernbutton
        Me.agvspeichernbutton.Location = New System.Drawing.Point(92, 38)
        Me.agvspeichernbutton.Name = "agvspeichernbutton"
        Me.agvspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.agvspeichernbutton.Text = "Speichern"
        Me.agvpage.ResumeLayout(False)
        Me.agvpage.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage62()
        Me.KryptonPage62.SuspendLayout()
        'KryptonPage62
        Me.KryptonPage62.Controls.Add(Me.KryptonButton31)
        Me.KryptonPage62.Controls.Add(Me.KryptonButton32)
        Me.KryptonPage62.Controls.Add(Me.KryptonButton33)
        Me.KryptonPage62.Controls.Add(Me.KryptonButton34)
        Me.KryptonPage62.Controls.Add(Me.PictureBox9)
        Me.KryptonPage62.Controls.Add(Me.agkdruckgrid)
        Me.KryptonPage62.Name = "KryptonPage62"
        Me.KryptonPage62.Text = "Angebote"
        'KryptonButton31
        Me.KryptonButton31.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton31.Name = "KryptonButton31"
        Me.KryptonButton31.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton31.Text = "Markierte drucken"
        'KryptonButton32
        Me.KryptonButton32.Location = New System.Drawing.Point(157, 6)
        Me.KryptonButton32.Name = "KryptonButton32"
        Me.KryptonButton32.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton32.Text = "Markierte abschließen"
        'KryptonButton33
        Me.KryptonButton33.Location = New System.Drawing.Point(336, 6)
        Me.KryptonButton33.Name = "KryptonButton33"
        Me.KryptonButton33.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton33.Text = "Alle drucken"
        'KryptonButton34
        Me.KryptonButton34.Location = New System.Drawing.Point(452, 6)
        Me.KryptonButton34.Name = "KryptonButton34"
        Me.KryptonButton34.Size = New System.Drawing.Size(138, 26)
        Me.KryptonButton34.Text = "Alle abschließen"
        'PictureBox9
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Visible = False
        'agkdruckgrid
        Me.agkdruckgrid.Location = New System.Drawing.Point(6, 38)
        Me.agkdruckgrid.Name = "agkdruckgrid"
        Me.agkdruckgrid.Size = New System.Drawing.Size(1194, 602)
        Me.agkdruckgrid.AllowUserToAddRows = False
        Me.agkdruckgrid.Columns.Add("agkdruckgridSpalte1", "Kunde")
        Me.agkdruckgrid.Columns.Add("agkdruckgridSpalte2", "Kunde")
        Me.agkdruckgrid.Columns.Add("agkdruckgridSpalte3", "Ps")
        Me.agkdruckgrid.Columns.Add("agkdruckgridSpalte4", " ")
        Me.agkdruckgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.KryptonPage62.ResumeLayout(False)
        Me.KryptonPage62.PerformLayout()
    End Sub
End Class
