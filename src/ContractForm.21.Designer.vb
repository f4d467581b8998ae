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
End Class
