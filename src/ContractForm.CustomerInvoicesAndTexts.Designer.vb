Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents rwnoffenlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwnfabox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents PaidAmountBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rwnfabutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonLabel226 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwninkassopicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents rwnzepicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents rwnmahnpicker As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonLabel238 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel237 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonGroupBox19 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents RemarkBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel239 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel240 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rwnzebutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PeriodBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents rwnreloadbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents rwnbankbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents rwnskontopicbox As PictureBox
    Friend WithEvents rwnvornamelab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel28 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents stammdatenruecklastzztb As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel27 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents kdlastschriftbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents userchecktimer As System.Windows.Forms.Timer
    Friend WithEvents CustomerOpenBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents CustomerAmountBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents kdrggrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents PaymentTermBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents CustomerPaidBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents DefaultBox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents vertragsrggrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonPage47 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents rechnungsdruckgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents KryptonButton91 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton88 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton89 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton90 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonPage48 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonNavigator12 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents KryptonPage49 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonPage50 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents navigatorpalette As ComponentFactory.Krypton.Toolkit.KryptonPalette
    Friend WithEvents KryptonLabel211 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rgneutextobenrtb As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonLabel214 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rgneutextuntenrtb As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonPage51 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents KryptonLabel215 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rglstextuntenrtb As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonLabel216 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents rglstextobenrtb As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonLabel217 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents ListRbBottomRichBox As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonLabel218 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents ListRbTopRichBox As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox
    Friend WithEvents KryptonCommand1 As ComponentFactory.Krypton.Toolkit.KryptonCommand

    Private Sub InitializeKdrechnungenpage()
        Me.kdrechnungenpage.SuspendLayout()
        'kdrechnungenpage
        Me.kdrechnungenpage.Controls.Add(Me.KryptonLabel68)
        Me.kdrechnungenpage.Controls.Add(Me.CustomerOpenBox)
        Me.kdrechnungenpage.Controls.Add(Me.KryptonLabel69)
        Me.kdrechnungenpage.Controls.Add(Me.CustomerAmountBox)
        Me.kdrechnungenpage.Controls.Add(Me.kdrggrid)
        Me.kdrechnungenpage.Controls.Add(Me.KryptonLabel70)
        Me.kdrechnungenpage.Controls.Add(Me.PaymentTermBox)
        Me.kdrechnungenpage.Controls.Add(Me.KryptonLabel134)
        Me.kdrechnungenpage.Controls.Add(Me.CustomerPaidBox)
        Me.kdrechnungenpage.Controls.Add(Me.KryptonLabel135)
        Me.kdrechnungenpage.Controls.Add(Me.DefaultBox)
        Me.kdrechnungenpage.Name = "kdrechnungenpage"
        Me.kdrechnungenpage.Text = "Rechnungen"
        'KryptonLabel68
        Me.KryptonLabel68.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel68.Name = "KryptonLabel68"
        Me.KryptonLabel68.Text = "Offen"
        'CustomerOpenBox
        Me.CustomerOpenBox.Location = New System.Drawing.Point(100, 6)
        Me.CustomerOpenBox.Name = "CustomerOpenBox"
        Me.CustomerOpenBox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel69
        Me.KryptonLabel69.Location = New System.Drawing.Point(266, 9)
        Me.KryptonLabel69.Name = "KryptonLabel69"
        Me.KryptonLabel69.Text = "Betrag"
        'CustomerAmountBox
        Me.CustomerAmountBox.Location = New System.Drawing.Point(360, 6)
        Me.CustomerAmountBox.Name = "CustomerAmountBox"
        Me.CustomerAmountBox.Size = New System.Drawing.Size(160, 20)
        'kdrggrid
        Me.kdrggrid.Location = New System.Drawing.Point(6, 58)
        Me.kdrggrid.Name = "kdrggrid"
        Me.kdrggrid.Size = New System.Drawing.Size(1194, 426)
        Me.kdrggrid.AllowUserToAddRows = False
        Me.kdrggrid.Columns.Add("kdrggridSpalte1", " ")
        Me.kdrggrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.kdrggrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.kdrggrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.kdrggrid.Columns.Add(New System.Windows.Forms.DataGridViewImageColumn())
        Me.kdrggrid.Columns.Add("kdrggridSpalte6", " ")
        Me.kdrggrid.Columns.Add("kdrggridSpalte7", " ")
        Me.kdrggrid.Columns.Add("kdrggridSpalte8", " ")
        Me.kdrggrid.Columns.Add("kdrggridSpalte9", " ")
        Me.kdrggrid.Columns.Add("kdrggridSpalte10", " ")
        Me.kdrggrid.Columns.Add("kdrggridSpalte11", " ")
        Me.kdrggrid.Columns.Add("kdrggridSpalte12", " ")
        Me.kdrggrid.Columns.Add("kdrggridSpalte13", " ")
        Me.kdrggrid.Columns.Add("kdrggridSpalte14", " ")
        Me.kdrggrid.Columns.Add("kdrggridSpalte15", " ")
        Me.kdrggrid.Columns.Add("kdrggridSpalte16", " ")
        Me.kdrggrid.Columns.Add(New System.Windows.Forms.DataGridViewCheckBoxColumn())
        Me.kdrggrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'KryptonLabel70
        Me.KryptonLabel70.Location = New System.Drawing.Point(526, 9)
        Me.KryptonLabel70.Name = "KryptonLabel70"
        Me.KryptonLabel70.Text = "Zahlungsziel"
        'PaymentTermBox
        Me.PaymentTermBox.Location = New System.Drawing.Point(620, 6)
        Me.PaymentTermBox.Name = "PaymentTermBox"
        Me.PaymentTermBox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel134
        Me.KryptonLabel134.Location = New System.Drawing.Point(786, 9)
        Me.KryptonLabel134.Name = "KryptonLabel134"
        Me.KryptonLabel134.Text = "Bezahlt"
        'CustomerPaidBox
        Me.CustomerPaidBox.Location = New System.Drawing.Point(880, 6)
        Me.CustomerPaidBox.Name = "CustomerPaidBox"
        Me.CustomerPaidBox.Size = New System.Drawing.Size(160, 20)
        'KryptonLabel135
        Me.KryptonLabel135.Location = New System.Drawing.Point(6, 35)
        Me.KryptonLabel135.Name = "KryptonLabel135"
        Me.KryptonLabel135.Text = "Ausfall"
        'DefaultBox
        Me.DefaultBox.Location = New System.Drawing.Point(100, 32)
        Me.DefaultBox.Name = "DefaultBox"
        Me.DefaultBox.Size = New System.Drawing.Size(160, 20)
        Me.kdrechnungenpage.ResumeLayout(False)
        Me.kdrechnungenpage.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage49()
        Me.KryptonPage49.SuspendLayout()
        'KryptonPage49
        Me.KryptonPage49.Controls.Add(Me.KryptonLabel211)
        Me.KryptonPage49.Controls.Add(Me.rgneutextobenrtb)
        Me.KryptonPage49.Controls.Add(Me.KryptonLabel214)
        Me.KryptonPage49.Controls.Add(Me.rgneutextuntenrtb)
        Me.KryptonPage49.Name = "KryptonPage49"
        Me.KryptonPage49.Text = "Rechnung"
        'KryptonLabel211
        Me.KryptonLabel211.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLabel211.Name = "KryptonLabel211"
        Me.KryptonLabel211.Text = "Rechnung oben"
        'rgneutextobenrtb
        Me.rgneutextobenrtb.Location = New System.Drawing.Point(6, 28)
        Me.rgneutextobenrtb.Name = "rgneutextobenrtb"
        Me.rgneutextobenrtb.Size = New System.Drawing.Size(560, 110)
        'KryptonLabel214
        Me.KryptonLabel214.Location = New System.Drawing.Point(6, 144)
        Me.KryptonLabel214.Name = "KryptonLabel214"
        Me.KryptonLabel214.Text = "Rechnung unten"
        'rgneutextuntenrtb
        Me.rgneutextuntenrtb.Location = New System.Drawing.Point(6, 166)
        Me.rgneutextuntenrtb.Name = "rgneutextuntenrtb"
        Me.rgneutextuntenrtb.Size = New System.Drawing.Size(560, 404)
        Me.KryptonPage49.ResumeLayout(False)
        Me.KryptonPage49.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage50()
        Me.KryptonPage50.SuspendLayout()
        'KryptonPage50
        Me.KryptonPage50.Controls.Add(Me.KryptonLabel215)
        Me.KryptonPage50.Controls.Add(Me.rglstextuntenrtb)
        Me.KryptonPage50.Controls.Add(Me.KryptonLabel216)
        Me.KryptonPage50.Controls.Add(Me.rglstextobenrtb)
        Me.KryptonPage50.Name = "KryptonPage50"
        Me.KryptonPage50.Text = "Lastschrift"
        'KryptonLabel215
        Me.KryptonLabel215.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLabel215.Name = "KryptonLabel215"
        Me.KryptonLabel215.Text = "Lastschrift unten"
        'rglstextuntenrtb
        Me.rglstextuntenrtb.Location = New System.Drawing.Point(6, 28)
        Me.rglstextuntenrtb.Name = "rglstextuntenrtb"
        Me.rglstextuntenrtb.Size = New System.Drawing.Size(560, 110)
        'KryptonLabel216
        Me.KryptonLabel216.Location = New System.Drawing.Point(6, 144)
        Me.KryptonLabel216.Name = "KryptonLabel216"
        Me.KryptonLabel216.Text = "Lastschrift oben"
        'rglstextobenrtb
        Me.rglstextobenrtb.Location = New System.Drawing.Point(6, 166)
        Me.rglstextobenrtb.Name = "rglstextobenrtb"
        Me.rglstextobenrtb.Size = New System.Drawing.Size(560, 404)
        Me.KryptonPage50.ResumeLayout(False)
        Me.KryptonPage50.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage51()
        Me.KryptonPage51.SuspendLayout()
        'KryptonPage51
        Me.KryptonPage51.Controls.Add(Me.KryptonLabel217)
        Me.KryptonPage51.Controls.Add(Me.ListRbBottomRichBox)
        Me.KryptonPage51.Controls.Add(Me.KryptonLabel218)
        Me.KryptonPage51.Controls.Add(Me.ListRbTopRichBox)
        Me.KryptonPage51.Name = "KryptonPage51"
        Me.KryptonPage51.Text = "Rechnungsliste"
        'KryptonLabel217
        Me.KryptonLabel217.Location = New System.Drawing.Point(6, 6)
        Me.KryptonLabel217.Name = "KryptonLabel217"
        Me.KryptonLabel217.Text = "Liste unten"
        'ListRbBottomRichBox
        Me.ListRbBottomRichBox.Location = New System.Drawing.Point(6, 28)
        Me.ListRbBottomRichBox.Name = "ListRbBottomRichBox"
        Me.ListRbBottomRichBox.Size = New System.Drawing.Size(560, 110)
        'KryptonLabel218
        Me.KryptonLabel218.Location = New System.Drawing.Point(6, 144)
        Me.KryptonLabel218.Name = "KryptonLabel218"
        Me.KryptonLabel218.Text = "Liste oben"
        'ListRbTopRichBox
        Me.ListRbTopRichBox.Location = New System.Drawing.Point(6, 166)
        Me.ListRbTopRichBox.Name = "ListRbTopRichBox"
        Me.ListRbTopRichBox.Size = New System.Drawing.Size(560, 404)
        Me.KryptonPage51.ResumeLayout(False)
        Me.KryptonPage51.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage47()
        Me.KryptonPage47.SuspendLayout()
        'KryptonPage47
        Me.KryptonPage47.Controls.Add(Me.rechnungsdruckgrid)
        Me.KryptonPage47.Controls.Add(Me.PictureBox5)
        Me.KryptonPage47.Controls.Add(Me.KryptonButton91)
        Me.KryptonPage47.Controls.Add(Me.KryptonButton88)
        Me.KryptonPage47.Controls.Add(Me.KryptonButton89)
        Me.KryptonPage47.Controls.Add(Me.KryptonButton90)
        Me.KryptonPage47.Name = "KryptonPage47"
        Me.KryptonPage47.Text = "Rechnungen"
        'rechnungsdruckgrid
        Me.rechnungsdruckgrid.Location = New System.Drawing.Point(6, 38)
        Me.rechnungsdruckgrid.Name = "rechnungsdruckgrid"
        Me.rechnungsdruckgrid.Size = New System.Drawing.Size(1194, 602)
        Me.rechnungsdruckgrid.AllowUserToAddRows = False
        Me.rechnungsdruckgrid.Columns.Add("rechnungsdruckgridSpalte1", "Kunde")
        Me.rechnungsdruckgrid.Columns.Add("rechnungsdruckgridSpalte2", " ")
        Me.rechnungsdruckgrid.Columns.Add("rechnungsdruckgridSpalte3", "Ps")
        Me.rechnungsdruckgrid.Columns.Add("rechnungsdruckgridSpalte4", " ")
        Me.rechnungsdruckgrid.Columns.Add("rechnungsdruckgridSpalte5", "Saldo")
        Me.rechnungsdruckgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'PictureBox5
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Visible = False
        'KryptonButton91
        Me.KryptonButton91.Location = New System.Drawing.Point(6, 6)
        Me.KryptonButton91.Name = "KryptonButton91"
        Me.KryptonButton91.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton91.Text = "Markierte drucken"
        'KryptonButton88
        Me.KryptonButton88.Location = New System.Drawing.Point(157, 6)
        Me.KryptonButton88.Name = "KryptonButton88"
        Me.KryptonButton88.Size = New System.Drawing.Size(173, 26)
        Me.KryptonButton88.Text = "Markierte abschließen"
        'KryptonButton89
        Me.KryptonButton89.Location = New System.Drawing.Point(336, 6)
        Me.KryptonButton89.Name = "KryptonButton89"
        Me.KryptonButton89.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton89.Text = "Alle drucken"
        'KryptonButton90
        Me.KryptonButton90.Location = New System.Drawing.Point(452, 6)
        Me.KryptonButton90.Name = "KryptonButton90"
        Me.KryptonButton90.Size = New System.Drawing.Size(110, 26)
        Me.KryptonButton90.Text = "Zurücksetzen"
        Me.KryptonPage47.ResumeLayout(False)
        Me.KryptonPage47.PerformLayout()
    End Sub
End Class
