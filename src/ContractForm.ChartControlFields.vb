' Declares, as fields of the form, the controls of several chart tabs. These include date pickers,
' combo boxes, check and radio buttons, labels, buttons and picture boxes, grouped around
' CountTabPage, CustomerTabPage and ArticleTabPage. Each field is Friend WithEvents, so code in
' the same assembly can reach it, and methods can subscribe to its events with a Handles clause.
' The fields start as Nothing and hold a control only once one is assigned. Assigning a different
' control to a field moves any Handles-bound handlers from the old instance to the new one.
Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Until a picker is assigned, reading its Value throws a NullReferenceException, because a
    ''' declaration alone creates no control.
    ''' </summary>
    Friend WithEvents diagbkvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents CountComboBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagbklegendecb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents CountTabPage As ComponentFactory.Krypton.Navigator.KryptonPage
    ''' <summary>
    ''' These three radio buttons are declared together, but nothing in the declarations makes them
    ''' exclusive of each other.
    ''' </summary>
    Friend WithEvents diagbaanzahltotalradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents PrimaryCountRadio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagbasummeradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagbalegendecb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents PrimaryCountComboBox As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagbawertecb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents KryptonLabel295 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    ''' <summary>
    ''' The plain WinForms Label fields here, unlike the KryptonLabel fields around them, take their
    ''' colors and font from their own properties rather than from a Krypton palette.
    ''' </summary>
    Friend WithEvents diagbaschriftlab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel296 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagbahintergrundlab As System.Windows.Forms.Label
    Friend WithEvents diagbabalken1lab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel302 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    ''' <summary>
    ''' A PictureBox shows whatever Image is assigned to it and shows nothing while that Image is
    ''' Nothing.
    ''' </summary>
    Friend WithEvents diagbadiagbox As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Because the button is WithEvents, a method with Handles diagbadruckenbutton.Click runs on
    ''' each click once a button is assigned to this field.
    ''' </summary>
    Friend WithEvents diagbadruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel308 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    ''' <summary>
    ''' The KryptonLabel309 and KryptonLabel308 fields sit beside the two pickers; a label's text
    ''' does not constrain the dates the pickers accept.
    ''' </summary>
    Friend WithEvents diagbabispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel309 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagbavonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonGroupBox2 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    ''' <summary>
    ''' A KryptonTextBox's Text is a String, so any number read from these boxes must be parsed, and
    ''' that parsing must cope with empty or non-numeric input.
    ''' </summary>
    Friend WithEvents srrabatttb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents srkundetb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents CustomerTabPage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonGroup1 As ComponentFactory.Krypton.Toolkit.KryptonGroup
    Friend WithEvents diagnvanzahlradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagnvsummeradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagnvwertecb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents SecondaryAverageCheckBox As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents SecondaryCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagnvhintergrundlab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel25 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagnvbalken1lab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel26 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    ''' <summary>
    ''' This second PictureBox follows the same rule as diagbadiagbox: it displays only its assigned
    ''' Image.
    ''' </summary>
    Friend WithEvents SecondaryDiagramBox As System.Windows.Forms.PictureBox
    Friend WithEvents diagnvdruckenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents diagnvjahrradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents diagnvmonatradio As ComponentFactory.Krypton.Toolkit.KryptonRadioButton
    Friend WithEvents KryptonLabel162 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagnvbispicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel163 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents diagnvvonpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    ''' <summary>
    ''' The combo box and the check box declared after it are independent controls, and no
    ''' declaration here links their states.
    ''' </summary>
    Friend WithEvents diagnvartikelnummercombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagnvartikelfiltercb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents diagnvbalken2lab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents ArticleTabPage As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents diagavartikelnummer1label As System.Windows.Forms.Label
    Friend WithEvents diagavartikelnummer1combo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents diagavartikelnummer1cb As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
    Friend WithEvents diagavschriftlab As System.Windows.Forms.Label
    Friend WithEvents KryptonLabel165 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    ''' <summary>
    ''' The last field is a plain Label, like diagavschriftlab before it, and is styled through its
    ''' own properties.
    ''' </summary>
    Friend WithEvents diagavhintergrundlab As System.Windows.Forms.Label
End Class
