Imports ComponentFactory.Krypton.Toolkit

Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents bdrlaoderradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents bdrlaundradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonGroupBox14 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents bdrlaexistiertnichtradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents bdrlaexistiertradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents bdrlagrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonButton10 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton23 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupFilterGroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonButton26 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonGroupBox60 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents bdrlgoderradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents bdrlgundradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonGroupBox61 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents bdrlgexistiertnichtradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents bdrlgexistiertradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents ArticleGroupGrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonDataGridViewCheckBoxColumn3 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bdrlartikelgruppenfiltercb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonGroupBox13 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents ListSelectionCombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents ListNameTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents bdrllsaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ListDeleteButton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel100 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonPage19 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents kggrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonLabel21 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents ConfirmationCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents CustomerNameTextBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents kgaendernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents kgloeschenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents kgneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents ConfirmationGroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents kgsuchbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents kgadr2lab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents kgadr1lab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents kgname2lab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents kgname1lab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents CustomerNumberLabel As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn8 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewTextBoxColumn
    Friend WithEvents kgdatengroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents kgspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents kgabbrechenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents sdfirmaspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel8 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel22 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents sdmahnwesenspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents sdrabattespeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents sdtextespeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents vertraglieferscheincb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonGroupBox11 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox

    Private Sub InitializeKryptonPage19()
        Me.KryptonPage19.SuspendLayout()
        Me.kgdatengroup.SuspendLayout()
        Me.ConfirmationGroup.SuspendLayout()
        'KryptonPage19
        Me.KryptonPage19.Controls.Add(Me.kggrid)
        Me.KryptonPage19.Controls.Add(Me.kgaendernbutton)
        Me.KryptonPage19.Controls.Add(Me.kgloeschenbutton)
        Me.KryptonPage19.Controls.Add(Me.kgneubutton)
        Me.KryptonPage19.Controls.Add(Me.kgdatengroup)
        Me.KryptonPage19.Name = "KryptonPage19"
        Me.KryptonPage19.Text = "Kundengruppen"
        'kggrid
        Me.kggrid.Location = New System.Drawing.Point(6, 270)
        Me.kggrid.Name = "kggrid"
        Me.kggrid.Size = New System.Drawing.Size(1194, 370)
        Me.kggrid.AllowUserToAddRows = False
        Me.kggrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn21, Me.DataGridViewCheckBoxColumn8})
        Me.kggrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'DataGridViewTextBoxColumn6
        Me.DataGridViewTextBoxColumn6.HeaderText = "Nr."
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        'DataGridViewTextBoxColumn21
        Me.DataGridViewTextBoxColumn21.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        'DataGridViewCheckBoxColumn8
        Me.DataGridViewCheckBoxColumn8.HeaderText = "Abwerbender"
        Me.DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        'kgaendernbutton
        Me.kgaendernbutton.Location = New System.Drawing.Point(6, 6)
        Me.kgaendernbutton.Name = "kgaendernbutton"
        Me.kgaendernbutton.Size = New System.Drawing.Size(80, 26)
        Me.kgaendernbutton.Text = "Ändern"
        'kgloeschenbutton
        Me.kgloeschenbutton.Location = New System.Drawing.Point(92, 6)
        Me.kgloeschenbutton.Name = "kgloeschenbutton"
        Me.kgloeschenbutton.Size = New System.Drawing.Size(80, 26)
        Me.kgloeschenbutton.Text = "Löschen"
        'kgneubutton
        Me.kgneubutton.Location = New System.Drawing.Point(178, 6)
        Me.kgneubutton.Name = "kgneubutton"
        Me.kgneubutton.Size = New System.Drawing.Size(80, 26)
        Me.kgneubutton.Text = "Neu"
        'kgdatengroup
        Me.kgdatengroup.Panel.Controls.Add(Me.KryptonLabel21)
        Me.kgdatengroup.Panel.Controls.Add(Me.ConfirmationCheckBox)
        Me.kgdatengroup.Panel.Controls.Add(Me.CustomerNameTextBox)
        Me.kgdatengroup.Panel.Controls.Add(Me.ConfirmationGroup)
        Me.kgdatengroup.Panel.Controls.Add(Me.kgspeichernbutton)
        Me.kgdatengroup.Panel.Controls.Add(Me.kgabbrechenbutton)
        Me.kgdatengroup.Location = New System.Drawing.Point(6, 38)
        Me.kgdatengroup.Name = "kgdatengroup"
        Me.kgdatengroup.Size = New System.Drawing.Size(508, 226)
        Me.kgdatengroup.Values.Heading = "Kundengruppe"
        'KryptonLabel21
        Me.KryptonLabel21.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel21.Name = "KryptonLabel21"
        Me.KryptonLabel21.Text = "Name"
        'ConfirmationCheckBox
        Me.ConfirmationCheckBox.Location = New System.Drawing.Point(310, 6)
        Me.ConfirmationCheckBox.Name = "ConfirmationCheckBox"
        Me.ConfirmationCheckBox.Text = "abweichender Empfänger"
        'CustomerNameTextBox
        Me.CustomerNameTextBox.Location = New System.Drawing.Point(44, 6)
        Me.CustomerNameTextBox.Name = "CustomerNameTextBox"
        Me.CustomerNameTextBox.Size = New System.Drawing.Size(260, 20)
        'ConfirmationGroup
        Me.ConfirmationGroup.Panel.Controls.Add(Me.kgsuchbutton)
        Me.ConfirmationGroup.Panel.Controls.Add(Me.kgadr1lab)
        Me.ConfirmationGroup.Panel.Controls.Add(Me.kgadr2lab)
        Me.ConfirmationGroup.Panel.Controls.Add(Me.kgname1lab)
        Me.ConfirmationGroup.Panel.Controls.Add(Me.kgname2lab)
        Me.ConfirmationGroup.Panel.Controls.Add(Me.CustomerNumberLabel)
        Me.ConfirmationGroup.Location = New System.Drawing.Point(6, 66)
        Me.ConfirmationGroup.Name = "ConfirmationGroup"
        Me.ConfirmationGroup.Size = New System.Drawing.Size(468, 122)
        Me.ConfirmationGroup.Values.Heading = "Abweichender Rechnungsempfänger"
        'kgsuchbutton
        Me.kgsuchbutton.Location = New System.Drawing.Point(6, 6)
        Me.kgsuchbutton.Name = "kgsuchbutton"
        Me.kgsuchbutton.Size = New System.Drawing.Size(80, 26)
        Me.kgsuchbutton.Text = "Suchen"
        'kgadr1lab
        Me.kgadr1lab.Location = New System.Drawing.Point(92, 6)
        Me.kgadr1lab.Name = "kgadr1lab"
        Me.kgadr1lab.AutoSize = False
        Me.kgadr1lab.Size = New System.Drawing.Size(220, 20)
        'kgadr2lab
        Me.kgadr2lab.Location = New System.Drawing.Point(6, 38)
        Me.kgadr2lab.Name = "kgadr2lab"
        Me.kgadr2lab.AutoSize = False
        Me.kgadr2lab.Size = New System.Drawing.Size(220, 20)
        'kgname1lab
        Me.kgname1lab.Location = New System.Drawing.Point(232, 38)
        Me.kgname1lab.Name = "kgname1lab"
        Me.kgname1lab.AutoSize = False
        Me.kgname1lab.Size = New System.Drawing.Size(220, 20)
        'kgname2lab
        Me.kgname2lab.Location = New System.Drawing.Point(6, 64)
        Me.kgname2lab.Name = "kgname2lab"
        Me.kgname2lab.AutoSize = False
        Me.kgname2lab.Size = New System.Drawing.Size(220, 20)
        'CustomerNumberLabel
        Me.CustomerNumberLabel.Location = New System.Drawing.Point(232, 64)
        Me.CustomerNumberLabel.Name = "CustomerNumberLabel"
        Me.CustomerNumberLabel.AutoSize = False
        Me.CustomerNumberLabel.Size = New System.Drawing.Size(150, 20)
        'kgspeichernbutton
        Me.kgspeichernbutton.Location = New System.Drawing.Point(6, 34)
        Me.kgspeichernbutton.Name = "kgspeichernbutton"
        Me.kgspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.kgspeichernbutton.Text = "Speichern"
        'kgabbrechenbutton
        Me.kgabbrechenbutton.Location = New System.Drawing.Point(101, 34)
        Me.kgabbrechenbutton.Name = "kgabbrechenbutton"
        Me.kgabbrechenbutton.Size = New System.Drawing.Size(89, 26)
        Me.kgabbrechenbutton.Text = "Abbrechen"
        Me.ConfirmationGroup.ResumeLayout(False)
        Me.ConfirmationGroup.PerformLayout()
        Me.kgdatengroup.ResumeLayout(False)
        Me.kgdatengroup.PerformLayout()
        Me.KryptonPage19.ResumeLayout(False)
        Me.KryptonPage19.PerformLayout()
    End Sub
End Class
