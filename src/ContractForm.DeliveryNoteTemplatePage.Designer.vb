Partial Class ContractForm
	Inherits System.Windows.Forms.Form

	Friend WithEvents GroupATextBox3 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents GroupATextBox8 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents GroupATextBox6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents GroupATextBox5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents GroupATextBox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents GroupATextBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents GroupATextBox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents GroupATextBox7 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents KryptonLabel291 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents KryptonLabel292 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents GroupACheckBox6 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
	Friend WithEvents GroupACheckBox5 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
	Friend WithEvents GroupACheckBox4 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
	Friend WithEvents GroupACheckBox3 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
	Friend WithEvents GroupACheckBox2 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
	Friend WithEvents KryptonLabel293 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents KryptonLabel294 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents dvabs2pb As System.Windows.Forms.PictureBox
	Friend WithEvents dvabs1pb As System.Windows.Forms.PictureBox
	Public WithEvents GroupACheckBox1 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
	Friend WithEvents dvlsspeichernbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
	Friend WithEvents dvlslabel12 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents dvlslabel11 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents dvlslabel10 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents dvlslabel9 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents ListTextBox12 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents ListTextBox10 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents ListTextBox9 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents ListTextBox11 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents KryptonLabel275 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents KryptonLabel276 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents ListCheckBox10 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
	Friend WithEvents ListCheckBox9 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
	Friend WithEvents dvlslabel8 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents dvlslabel7 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents dvlslabel6 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents dvlslabel5 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents dvlslabel4 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents dvlslabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents dvlslabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
	Friend WithEvents ListTextBox8 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents ListTextBox6 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents ListTextBox5 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents ListTextBox4 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents ListTextBox2 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents ListTextBox1 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Friend WithEvents ListTextBox7 As ComponentFactory.Krypton.Toolkit.KryptonTextBox
	Public WithEvents ListCheckBox1 As ComponentFactory.Krypton.Toolkit.KryptonCheckBox
	Friend WithEvents KryptonLabel297 As ComponentFactory.Krypton.Toolkit.KryptonLabel

    Private Sub InitializeDvpage5()
        Me.dvpage5.SuspendLayout()
        'dvpage5
        Me.dvpage5.Controls.Add(Me.dvlsspeichernbutton)
        Me.dvpage5.Controls.Add(Me.dvlslabel1)
        Me.dvpage5.Controls.Add(Me.dvlslabel2)
        Me.dvpage5.Controls.Add(Me.dvlslabel4)
        Me.dvpage5.Controls.Add(Me.dvlslabel5)
        Me.dvpage5.Controls.Add(Me.KryptonLabel306)
        Me.dvpage5.Controls.Add(Me.ListTextBox1)
        Me.dvpage5.Controls.Add(Me.KryptonLabel269)
        Me.dvpage5.Controls.Add(Me.ListTextBox2)
        Me.dvpage5.Controls.Add(Me.ListTextBox4)
        Me.dvpage5.Controls.Add(Me.ListTextBox5)
        Me.dvpage5.Controls.Add(Me.KryptonLabel275)
        Me.dvpage5.Controls.Add(Me.KryptonLabel276)
        Me.dvpage5.Controls.Add(Me.ListCheckBox1)
        Me.dvpage5.Controls.Add(Me.ListCheckBox9)
        Me.dvpage5.Controls.Add(Me.dvlslabel6)
        Me.dvpage5.Controls.Add(Me.dvlslabel7)
        Me.dvpage5.Controls.Add(Me.dvlslabel8)
        Me.dvpage5.Controls.Add(Me.dvlslabel9)
        Me.dvpage5.Controls.Add(Me.dvlslabel10)
        Me.dvpage5.Controls.Add(Me.dvlslabel11)
        Me.dvpage5.Controls.Add(Me.dvlslabel12)
        Me.dvpage5.Controls.Add(Me.ListTextBox6)
        Me.dvpage5.Controls.Add(Me.ListTextBox7)
        Me.dvpage5.Controls.Add(Me.ListTextBox8)
        Me.dvpage5.Controls.Add(Me.ListTextBox9)
        Me.dvpage5.Controls.Add(Me.ListTextBox10)
        Me.dvpage5.Controls.Add(Me.ListTextBox11)
        Me.dvpage5.Controls.Add(Me.ListTextBox12)
        Me.dvpage5.Controls.Add(Me.ListCheckBox10)
        Me.dvpage5.Controls.Add(Me.KryptonLabel297)
        Me.dvpage5.Controls.Add(Me.OptionCheckBox2)
        Me.dvpage5.Controls.Add(Me.OptionCheckBox4)
        Me.dvpage5.Controls.Add(Me.OptionCheckBox5)
        Me.dvpage5.Controls.Add(Me.OptionCheckBox6)
        Me.dvpage5.Controls.Add(Me.SnapshotPictureBox1)
        Me.dvpage5.Controls.Add(Me.SnapshotPictureBox2)
        Me.dvpage5.Controls.Add(Me.dvlsidneu)
        Me.dvpage5.Name = "dvpage5"
        Me.dvpage5.Text = "Lieferschein"
        'dvlsspeichernbutton
        Me.dvlsspeichernbutton.Location = New System.Drawing.Point(6, 6)
        Me.dvlsspeichernbutton.Name = "dvlsspeichernbutton"
        Me.dvlsspeichernbutton.Size = New System.Drawing.Size(89, 26)
        Me.dvlsspeichernbutton.Text = "Speichern"
        'dvlslabel1
        Me.dvlslabel1.Location = New System.Drawing.Point(101, 6)
        Me.dvlslabel1.Name = "dvlslabel1"
        Me.dvlslabel1.Text = "Zeile 1"
        'dvlslabel2
        Me.dvlslabel2.Location = New System.Drawing.Point(162, 6)
        Me.dvlslabel2.Name = "dvlslabel2"
        Me.dvlslabel2.Text = "Zeile 2"
        'dvlslabel4
        Me.dvlslabel4.Location = New System.Drawing.Point(223, 6)
        Me.dvlslabel4.Name = "dvlslabel4"
        Me.dvlslabel4.Text = "Zeile 4"
        'dvlslabel5
        Me.dvlslabel5.Location = New System.Drawing.Point(284, 6)
        Me.dvlslabel5.Name = "dvlslabel5"
        Me.dvlslabel5.Text = "Zeile 5"
        'KryptonLabel306
        Me.KryptonLabel306.Location = New System.Drawing.Point(345, 9)
        Me.KryptonLabel306.Name = "KryptonLabel306"
        Me.KryptonLabel306.Text = "Text"
        'ListTextBox1
        Me.ListTextBox1.Location = New System.Drawing.Point(44, 38)
        Me.ListTextBox1.Name = "ListTextBox1"
        Me.ListTextBox1.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel269
        Me.KryptonLabel269.Location = New System.Drawing.Point(310, 41)
        Me.KryptonLabel269.Name = "KryptonLabel269"
        Me.KryptonLabel269.Text = "Text"
        'ListTextBox2
        Me.ListTextBox2.Location = New System.Drawing.Point(652, 38)
        Me.ListTextBox2.Name = "ListTextBox2"
        Me.ListTextBox2.Size = New System.Drawing.Size(260, 20)
        'ListTextBox4
        Me.ListTextBox4.Location = New System.Drawing.Point(44, 64)
        Me.ListTextBox4.Name = "ListTextBox4"
        Me.ListTextBox4.Size = New System.Drawing.Size(260, 20)
        'ListTextBox5
        Me.ListTextBox5.Location = New System.Drawing.Point(348, 64)
        Me.ListTextBox5.Name = "ListTextBox5"
        Me.ListTextBox5.Size = New System.Drawing.Size(260, 20)
        'KryptonLabel275
        Me.KryptonLabel275.Location = New System.Drawing.Point(614, 67)
        Me.KryptonLabel275.Name = "KryptonLabel275"
        Me.KryptonLabel275.Text = "Text"
        'KryptonLabel276
        Me.KryptonLabel276.Location = New System.Drawing.Point(6, 93)
        Me.KryptonLabel276.Name = "KryptonLabel276"
        Me.KryptonLabel276.Text = "Text"
        'ListCheckBox1
        Me.ListCheckBox1.Location = New System.Drawing.Point(310, 90)
        Me.ListCheckBox1.Name = "ListCheckBox1"
        Me.ListCheckBox1.Text = "Zeile 1"
        'ListCheckBox9
        Me.ListCheckBox9.Location = New System.Drawing.Point(393, 90)
        Me.ListCheckBox9.Name = "ListCheckBox9"
        Me.ListCheckBox9.Text = "Zeile 9"
        'dvlslabel6
        Me.dvlslabel6.Location = New System.Drawing.Point(476, 90)
        Me.dvlslabel6.Name = "dvlslabel6"
        Me.dvlslabel6.Text = "Zeile 6"
        'dvlslabel7
        Me.dvlslabel7.Location = New System.Drawing.Point(537, 90)
        Me.dvlslabel7.Name = "dvlslabel7"
        Me.dvlslabel7.Text = "Zeile 7"
        'dvlslabel8
        Me.dvlslabel8.Location = New System.Drawing.Point(598, 90)
        Me.dvlslabel8.Name = "dvlslabel8"
        Me.dvlslabel8.Text = "Zeile 8"
        'dvlslabel9
        Me.dvlslabel9.Location = New System.Drawing.Point(659, 90)
        Me.dvlslabel9.Name = "dvlslabel9"
        Me.dvlslabel9.Text = "Zeile 9"
        'dvlslabel10
        Me.dvlslabel10.Location = New System.Drawing.Point(720, 90)
        Me.dvlslabel10.Name = "dvlslabel10"
        Me.dvlslabel10.Text = "Zeile 10"
        'dvlslabel11
        Me.dvlslabel11.Location = New System.Drawing.Point(788, 90)
        Me.dvlslabel11.Name = "dvlslabel11"
        Me.dvlslabel11.Text = "Zeile 11"
        'dvlslabel12
        Me.dvlslabel12.Location = New System.Drawing.Point(856, 90)
        Me.dvlslabel12.Name = "dvlslabel12"
        Me.dvlslabel12.Text = "Zeile 12"
        'ListTextBox6
        Me.ListTextBox6.Location = New System.Drawing.Point(44, 118)
        Me.ListTextBox6.Name = "ListTextBox6"
        Me.ListTextBox6.Size = New System.Drawing.Size(260, 20)
        'ListTextBox7
        Me.ListTextBox7.Location = New System.Drawing.Point(44, 146)
        Me.ListTextBox7.Name = "ListTextBox7"
        Me.ListTextBox7.Size = New System.Drawing.Size(260, 20)
        'ListTextBox8
        Me.ListTextBox8.Location = New System.Drawing.Point(348, 118)
        Me.ListTextBox8.Name = "ListTextBox8"
        Me.ListTextBox8.Size = New System.Drawing.Size(260, 20)
        'ListTextBox9
        Me.ListTextBox9.Location = New System.Drawing.Point(44, 90)
        Me.ListTextBox9.Name = "ListTextBox9"
        Me.ListTextBox9.Size = New System.Drawing.Size(260, 20)
        'ListTextBox10
        Me.ListTextBox10.Location = New System.Drawing.Point(348, 38)
        Me.ListTextBox10.Name = "ListTextBox10"
        Me.ListTextBox10.Size = New System.Drawing.Size(260, 20)
        'ListTextBox11
        Me.ListTextBox11.Location = New System.Drawing.Point(652, 64)
        Me.ListTextBox11.Name = "ListTextBox11"
        Me.ListTextBox11.Size = New System.Drawing.Size(260, 20)
        'ListTextBox12
        Me.ListTextBox12.Location = New System.Drawing.Point(383, 6)
        Me.ListTextBox12.Name = "ListTextBox12"
        Me.ListTextBox12.Size = New System.Drawing.Size(260, 20)
        'ListCheckBox10
        Me.ListCheckBox10.Location = New System.Drawing.Point(614, 118)
        Me.ListCheckBox10.Name = "ListCheckBox10"
        Me.ListCheckBox10.Text = "Zeile 10"
        'KryptonLabel297
        Me.KryptonLabel297.Location = New System.Drawing.Point(6, 149)
        Me.KryptonLabel297.Name = "KryptonLabel297"
        Me.KryptonLabel297.Text = "Text"
        'OptionCheckBox2
        Me.OptionCheckBox2.Location = New System.Drawing.Point(310, 146)
        Me.OptionCheckBox2.Name = "OptionCheckBox2"
        Me.OptionCheckBox2.Text = "Zeile 2"
        'OptionCheckBox4
        Me.OptionCheckBox4.Location = New System.Drawing.Point(393, 146)
        Me.OptionCheckBox4.Name = "OptionCheckBox4"
        Me.OptionCheckBox4.Text = "Zeile 4"
        'OptionCheckBox5
        Me.OptionCheckBox5.Location = New System.Drawing.Point(476, 146)
        Me.OptionCheckBox5.Name = "OptionCheckBox5"
        Me.OptionCheckBox5.Text = "Zeile 5"
        'OptionCheckBox6
        Me.OptionCheckBox6.Location = New System.Drawing.Point(559, 146)
        Me.OptionCheckBox6.Name = "OptionCheckBox6"
        Me.OptionCheckBox6.Text = "Zeile 6"
        'SnapshotPictureBox1
        Me.SnapshotPictureBox1.Location = New System.Drawing.Point(642, 146)
        Me.SnapshotPictureBox1.Name = "SnapshotPictureBox1"
        Me.SnapshotPictureBox1.Size = New System.Drawing.Size(240, 170)
        'SnapshotPictureBox2
        Me.SnapshotPictureBox2.Location = New System.Drawing.Point(6, 322)
        Me.SnapshotPictureBox2.Name = "SnapshotPictureBox2"
        Me.SnapshotPictureBox2.Size = New System.Drawing.Size(240, 170)
        'dvlsidneu
        Me.dvlsidneu.Name = "dvlsidneu"
        Me.dvlsidneu.Visible = False
        Me.dvpage5.ResumeLayout(False)
        Me.dvpage5.PerformLayout()
    End Sub
End Class
