Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents KryptonButton78 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents manfakortlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakanschriftlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakvornamlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfaknamlab As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonPage38 As ComponentFactory.Krypton.Navigator.KryptonPage
    Friend WithEvents manfakpospb As System.Windows.Forms.PictureBox
    Friend WithEvents manfakposlab3 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakpostb9 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakposlab2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakpostb8 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakposdelbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents manfakposneubutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents manfakposlab1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakposartikelcombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Friend WithEvents manfakposlab7 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakposlab9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakposlab11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakposlab16 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakpostb7 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakposlab15 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakposlab14 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakpostb6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakposlab13 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakpostb5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakposlab12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakposlab10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakpostb4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakposlab8 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakpostb3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakposlab6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakpostb2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakposlab5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakpostb1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents manfakposlab4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents fakrgmanposgrid As ComponentFactory.Krypton.Toolkit.KryptonDataGridView
    Friend WithEvents KryptonLabel255 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakfussbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel256 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakbembox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonButton83 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton81 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton84 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton82 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents spzuechtergroup As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel209 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel210 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox68 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonGroupBox47 As ComponentFactory.Krypton.Toolkit.KryptonGroupBox
    Friend WithEvents KryptonLabel196 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel197 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonTextBox45 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonLabel201 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel202 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub InitializeKryptonPage37()
        Me.KryptonPage37.SuspendLayout()
        'KryptonPage37
        Me.KryptonPage37.Controls.Add(Me.manfakpospb)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab1)
        Me.KryptonPage37.Controls.Add(Me.manfakpostb1)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab2)
        Me.KryptonPage37.Controls.Add(Me.KryptonLabel187)
        Me.KryptonPage37.Controls.Add(Me.manfakpostb2)
        Me.KryptonPage37.Controls.Add(Me.manfakposdelbutton)
        Me.KryptonPage37.Controls.Add(Me.manfakposneubutton)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab3)
        Me.KryptonPage37.Controls.Add(Me.KryptonLabel192)
        Me.KryptonPage37.Controls.Add(Me.manfakposartikelcombo)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab4)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab5)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab6)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab7)
        Me.KryptonPage37.Controls.Add(Me.manfakpostb3)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab8)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab9)
        Me.KryptonPage37.Controls.Add(Me.manfakpostb4)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab10)
        Me.KryptonPage37.Controls.Add(Me.manfakpostb5)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab11)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab12)
        Me.KryptonPage37.Controls.Add(Me.manfakpostb6)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab13)
        Me.KryptonPage37.Controls.Add(Me.manfakpostb7)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab14)
        Me.KryptonPage37.Controls.Add(Me.manfakpostb8)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab15)
        Me.KryptonPage37.Controls.Add(Me.manfakpostb9)
        Me.KryptonPage37.Controls.Add(Me.manfakposlab16)
        Me.KryptonPage37.Controls.Add(Me.fakrgmanposgrid)
        Me.KryptonPage37.Controls.Add(Me.KryptonButton83)
        Me.KryptonPage37.Controls.Add(Me.KryptonButton84)
        Me.KryptonPage37.Controls.Add(Me.manfakposgruppecombo)
        Me.KryptonPage37.Name = "KryptonPage37"
        Me.KryptonPage37.Text = "Positionen"
        'manfakpospb
        Me.manfakpospb.Location = New System.Drawing.Point(6, 6)
        Me.manfakpospb.Name = "manfakpospb"
        Me.manfakpospb.Size = New System.Drawing.Size(100, 100)
        Me.manfakpospb.Image = Global.App.Resources.Resources2.keinbild
        'manfakposlab1
        Me.manfakposlab1.Location = New System.Drawing.Point(112, 9)
        Me.manfakposlab1.Name = "manfakposlab1"
        Me.manfakposlab1.Text = "Feld 1"
        'manfakpostb1
        Me.manfakpostb1.Location = New System.Drawing.Point(171, 6)
        Me.manfakpostb1.Name = "manfakpostb1"
        Me.manfakpostb1.Size = New System.Drawing.Size(160, 20)
        'manfakposlab2
        Me.manfakposlab2.Location = New System.Drawing.Point(337, 9)
        Me.manfakposlab2.Name = "manfakposlab2"
        Me.manfakposlab2.Text = "Feld 2"
        'KryptonLabel187
        Me.KryptonLabel187.Location = New System.Drawing.Point(562, 9)
        Me.KryptonLabel187.Name = "KryptonLabel187"
        Me.KryptonLabel187.Text = "Feld 8"
        'manfakpostb2
        Me.manfakpostb2.Location = New System.Drawing.Point(396, 6)
        Me.manfakpostb2.Name = "manfakpostb2"
        Me.manfakpostb2.Size = New System.Drawing.Size(160, 20)
        'manfakposdelbutton
        Me.manfakposdelbutton.Location = New System.Drawing.Point(787, 6)
        Me.manfakposdelbutton.Name = "manfakposdelbutton"
        Me.manfakposdelbutton.Size = New System.Drawing.Size(138, 26)
        Me.manfakposdelbutton.Text = "Position löschen"
        'manfakposneubutton
        Me.manfakposneubutton.Location = New System.Drawing.Point(931, 6)
        Me.manfakposneubutton.Name = "manfakposneubutton"
        Me.manfakposneubutton.Size = New System.Drawing.Size(117, 26)
        Me.manfakposneubutton.Text = "Neue Position"
        'manfakposlab3
        Me.manfakposlab3.Location = New System.Drawing.Point(6, 115)
        Me.manfakposlab3.Name = "manfakposlab3"
        Me.manfakposlab3.Text = "Feld 3"
        'KryptonLabel192
        Me.KryptonLabel192.Location = New System.Drawing.Point(231, 115)
        Me.KryptonLabel192.Name = "KryptonLabel192"
        Me.KryptonLabel192.Text = "Artikel"
        'manfakposartikelcombo
        Me.manfakposartikelcombo.Location = New System.Drawing.Point(290, 112)
        Me.manfakposartikelcombo.Name = "manfakposartikelcombo"
        Me.manfakposartikelcombo.Size = New System.Drawing.Size(170, 21)
        Me.manfakposartikelcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        'manfakposlab4
        Me.manfakposlab4.Location = New System.Drawing.Point(466, 115)
        Me.manfakposlab4.Name = "manfakposlab4"
        Me.manfakposlab4.Text = "Feld 4"
        'manfakposlab5
        Me.manfakposlab5.Location = New System.Drawing.Point(691, 115)
        Me.manfakposlab5.Name = "manfakposlab5"
        Me.manfakposlab5.Text = "Feld 5"
        'manfakposlab6
        Me.manfakposlab6.Location = New System.Drawing.Point(916, 115)
        Me.manfakposlab6.Name = "manfakposlab6"
        Me.manfakposlab6.Text = "Feld 6"
        'manfakposlab7
        Me.manfakposlab7.Location = New System.Drawing.Point(6, 142)
        Me.manfakposlab7.Name = "manfakposlab7"
        Me.manfakposlab7.Text = "Feld 7"
        'manfakpostb3
        Me.manfakpostb3.Location = New System.Drawing.Point(65, 112)
        Me.manfakpostb3.Name = "manfakpostb3"
        Me.manfakpostb3.Size = New System.Drawing.Size(160, 20)
        'manfakposlab8
        Me.manfakposlab8.Location = New System.Drawing.Point(231, 139)
        Me.manfakposlab8.Name = "manfakposlab8"
        Me.manfakposlab8.AutoSize = False
        Me.manfakposlab8.Size = New System.Drawing.Size(220, 20)
        'manfakposlab9
        Me.manfakposlab9.Location = New System.Drawing.Point(457, 142)
        Me.manfakposlab9.Name = "manfakposlab9"
        Me.manfakposlab9.Text = "Feld 9"
        'manfakpostb4
        Me.manfakpostb4.Location = New System.Drawing.Point(525, 112)
        Me.manfakpostb4.Name = "manfakpostb4"
        Me.manfakpostb4.Size = New System.Drawing.Size(160, 20)
        'manfakposlab10
        Me.manfakposlab10.Location = New System.Drawing.Point(682, 139)
        Me.manfakposlab10.Name = "manfakposlab10"
        Me.manfakposlab10.Text = "Pos. 10"
        'manfakpostb5
        Me.manfakpostb5.Location = New System.Drawing.Point(750, 112)
        Me.manfakpostb5.Name = "manfakpostb5"
        Me.manfakpostb5.Size = New System.Drawing.Size(160, 20)
        'manfakposlab11
        Me.manfakposlab11.Location = New System.Drawing.Point(743, 139)
        Me.manfakposlab11.Name = "manfakposlab11"
        Me.manfakposlab11.Text = "Pos. 11"
        'manfakposlab12
        Me.manfakposlab12.Location = New System.Drawing.Point(804, 139)
        Me.manfakposlab12.Name = "manfakposlab12"
        Me.manfakposlab12.Text = "Pos. 12"
        'manfakpostb6
        Me.manfakpostb6.Location = New System.Drawing.Point(975, 112)
        Me.manfakpostb6.Name = "manfakpostb6"
        Me.manfakpostb6.Size = New System.Drawing.Size(160, 20)
        'manfakposlab13
        Me.manfakposlab13.Location = New System.Drawing.Point(865, 139)
        Me.manfakposlab13.Name = "manfakposlab13"
        Me.manfakposlab13.Text = "Pos. 13"
        'manfakpostb7
        Me.manfakpostb7.Location = New System.Drawing.Point(65, 139)
        Me.manfakpostb7.Name = "manfakpostb7"
        Me.manfakpostb7.Size = New System.Drawing.Size(160, 20)
        'manfakposlab14
        Me.manfakposlab14.Location = New System.Drawing.Point(926, 139)
        Me.manfakposlab14.Name = "manfakposlab14"
        Me.manfakposlab14.Text = "Pos. 14"
        'manfakpostb8
        Me.manfakpostb8.Location = New System.Drawing.Point(621, 6)
        Me.manfakpostb8.Name = "manfakpostb8"
        Me.manfakpostb8.Size = New System.Drawing.Size(160, 20)
        'manfakposlab15
        Me.manfakposlab15.Location = New System.Drawing.Point(987, 139)
        Me.manfakposlab15.Name = "manfakposlab15"
        Me.manfakposlab15.Text = "Pos. 15"
        'manfakpostb9
        Me.manfakpostb9.Location = New System.Drawing.Point(516, 139)
        Me.manfakpostb9.Name = "manfakpostb9"
        Me.manfakpostb9.Size = New System.Drawing.Size(160, 20)
        'manfakposlab16
        Me.manfakposlab16.Location = New System.Drawing.Point(1048, 139)
        Me.manfakposlab16.Name = "manfakposlab16"
        Me.manfakposlab16.Text = "Pos. 16"
        'fakrgmanposgrid
        Me.fakrgmanposgrid.Location = New System.Drawing.Point(6, 197)
        Me.fakrgmanposgrid.Name = "fakrgmanposgrid"
        Me.fakrgmanposgrid.Size = New System.Drawing.Size(1154, 177)
        Me.fakrgmanposgrid.AllowUserToAddRows = False
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte1", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte2", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte3", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte4", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte5", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte6", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte7", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte8", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte9", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte10", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte11", " ")
        Me.fakrgmanposgrid.Columns.Add("fakrgmanposgridSpalte12", " ")
        Me.fakrgmanposgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        'KryptonButton83
        Me.KryptonButton83.Location = New System.Drawing.Point(6, 165)
        Me.KryptonButton83.Name = "KryptonButton83"
        Me.KryptonButton83.Size = New System.Drawing.Size(145, 26)
        Me.KryptonButton83.Text = "Markierte löschen"
        'KryptonButton84
        Me.KryptonButton84.Location = New System.Drawing.Point(157, 165)
        Me.KryptonButton84.Name = "KryptonButton84"
        Me.KryptonButton84.Size = New System.Drawing.Size(96, 26)
        Me.KryptonButton84.Text = "Übernehmen"
        'manfakposgruppecombo
        Me.manfakposgruppecombo.Location = New System.Drawing.Point(318, 165)
        Me.manfakposgruppecombo.Name = "manfakposgruppecombo"
        Me.manfakposgruppecombo.Size = New System.Drawing.Size(170, 21)
        Me.manfakposgruppecombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.KryptonPage37.ResumeLayout(False)
        Me.KryptonPage37.PerformLayout()
    End Sub

    Private Sub InitializeKryptonPage38()
        Me.KryptonPage38.SuspendLayout()
        'KryptonPage38
        Me.KryptonPage38.Controls.Add(Me.KryptonLabel255)
        Me.KryptonPage38.Controls.Add(Me.manfakfussbox)
        Me.KryptonPage38.Controls.Add(Me.KryptonLabel256)
        Me.KryptonPage38.Controls.Add(Me.manfakbembox)
        Me.KryptonPage38.Name = "KryptonPage38"
        Me.KryptonPage38.Text = "Texte"
        'KryptonLabel255
        Me.KryptonLabel255.Location = New System.Drawing.Point(6, 9)
        Me.KryptonLabel255.Name = "KryptonLabel255"
        Me.KryptonLabel255.Text = "Fußtext"
        'manfakfussbox
        Me.manfakfussbox.Location = New System.Drawing.Point(79, 6)
        Me.manfakfussbox.Name = "manfakfussbox"
        Me.manfakfussbox.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel256
        Me.KryptonLabel256.Location = New System.Drawing.Point(345, 9)
        Me.KryptonLabel256.Name = "KryptonLabel256"
        Me.KryptonLabel256.Text = "Bemerkung"
        'manfakbembox
        Me.manfakbembox.Location = New System.Drawing.Point(418, 6)
        Me.manfakbembox.Name = "manfakbembox"
        Me.manfakbembox.Size = New System.Drawing.Size(260, 20)
        Me.KryptonPage38.ResumeLayout(False)
        Me.KryptonPage38.PerformLayout()
    End Sub
End Class
