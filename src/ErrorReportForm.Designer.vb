<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErrorReportForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ErrorReportForm))
        Me.KryptonHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.ButtonSpecHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.KryptonButton1 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton98 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.userbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.fehlerbox = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.manfakposlab1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonHeaderGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonHeaderGroup1.Panel.SuspendLayout()
        Me.KryptonHeaderGroup1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KryptonHeaderGroup1
        '
        Me.KryptonHeaderGroup1.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup1})
        Me.KryptonHeaderGroup1.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.KryptonHeaderGroup1.Location = New System.Drawing.Point(0, 0)
        Me.KryptonHeaderGroup1.Name = "KryptonHeaderGroup1"
        '
        'KryptonHeaderGroup1.Panel
        '
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.PictureBox1)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonButton1)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonButton98)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.userbox)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.fehlerbox)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.manfakposlab1)
        Me.KryptonHeaderGroup1.Size = New System.Drawing.Size(830, 624)
        Me.KryptonHeaderGroup1.StateNormal.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.Back.Color2 = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.Back.ColorStyle = CType(26, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.KryptonHeaderGroup1.StateNormal.Back.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[True]
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Back.Color2 = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Back.ColorStyle = ComponentFactory.Krypton.Toolkit.PaletteColorStyle.Solid
        Me.KryptonHeaderGroup1.TabIndex = 0
        Me.KryptonHeaderGroup1.ValuesPrimary.Heading = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.KryptonHeaderGroup1.ValuesPrimary.Image = Global.App.Resources.Resources2._error
        Me.KryptonHeaderGroup1.ValuesSecondary.Heading = "" & Global.Microsoft.VisualBasic.ChrW(0)
        '
        'ButtonSpecHeaderGroup1
        '
        Me.ButtonSpecHeaderGroup1.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup1.UniqueName = "" & Global.Microsoft.VisualBasic.ChrW(0)
        '
        'KryptonButton1
        '
        Me.KryptonButton1.Location = New System.Drawing.Point(207, 563)
        Me.KryptonButton1.Name = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.KryptonButton1.Size = New System.Drawing.Size(122, 25)
        Me.KryptonButton1.TabIndex = 515
        Me.KryptonButton1.Values.Image = Global.App.Resources.Resources2.door_in
        Me.KryptonButton1.Values.Text = "" & Global.Microsoft.VisualBasic.ChrW(0)
        '
        'KryptonButton98
        '
        Me.KryptonButton98.Location = New System.Drawing.Point(577, 563)
        Me.KryptonButton98.Name = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.KryptonButton98.Size = New System.Drawing.Size(241, 25)
        Me.KryptonButton98.TabIndex = 514
        Me.KryptonButton98.Values.Image = Global.App.Resources.Resources2.email_go
        Me.KryptonButton98.Values.Text = "" & Global.Microsoft.VisualBasic.ChrW(0)
        '
        'userbox
        '
        Me.userbox.Location = New System.Drawing.Point(207, 361)
        Me.userbox.Multiline = True
        Me.userbox.Name = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.userbox.Size = New System.Drawing.Size(611, 196)
        Me.userbox.StateCommon.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.userbox.StateCommon.Content.Font = New System.Drawing.Font("" & Global.Microsoft.VisualBasic.ChrW(0), 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.userbox.TabIndex = 513
        '
        'fehlerbox
        '
        Me.fehlerbox.Location = New System.Drawing.Point(207, 150)
        Me.fehlerbox.Multiline = True
        Me.fehlerbox.Name = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.fehlerbox.Size = New System.Drawing.Size(611, 196)
        Me.fehlerbox.StateCommon.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fehlerbox.StateCommon.Content.Font = New System.Drawing.Font("" & Global.Microsoft.VisualBasic.ChrW(0), 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fehlerbox.TabIndex = 512
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.AutoSize = False
        Me.KryptonLabel1.Location = New System.Drawing.Point(275, 73)
        Me.KryptonLabel1.Name = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.KryptonLabel1.Size = New System.Drawing.Size(474, 19)
        Me.KryptonLabel1.StateNormal.ShortText.Font = New System.Drawing.Font("" & Global.Microsoft.VisualBasic.ChrW(0), 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonLabel1.StateNormal.ShortText.TextH = CType(1, ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign)
        Me.KryptonLabel1.TabIndex = 466
        Me.KryptonLabel1.Values.Text = "" & Global.Microsoft.VisualBasic.ChrW(0)
        '
        'manfakposlab1
        '
        Me.manfakposlab1.AutoSize = False
        Me.manfakposlab1.Location = New System.Drawing.Point(275, 42)
        Me.manfakposlab1.Name = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.manfakposlab1.Size = New System.Drawing.Size(474, 30)
        Me.manfakposlab1.StateNormal.ShortText.Font = New System.Drawing.Font("" & Global.Microsoft.VisualBasic.ChrW(0), 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.manfakposlab1.StateNormal.ShortText.TextH = CType(1, ComponentFactory.Krypton.Toolkit.PaletteRelativeAlign)
        Me.manfakposlab1.TabIndex = 465
        Me.manfakposlab1.Values.Text = "" & Global.Microsoft.VisualBasic.ChrW(0)
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.App.Resources.Resources2.Fotolia_37841528_XS
        Me.PictureBox1.Location = New System.Drawing.Point(-27, 138)
        Me.PictureBox1.Name = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.PictureBox1.Size = New System.Drawing.Size(213, 419)
        Me.PictureBox1.TabIndex = 516
        Me.PictureBox1.TabStop = False
        '
        'ErrorReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(831, 623)
        Me.Controls.Add(Me.KryptonHeaderGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "" & Global.Microsoft.VisualBasic.ChrW(0)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "" & Global.Microsoft.VisualBasic.ChrW(0)
        CType(Me.KryptonHeaderGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.Panel.ResumeLayout(False)
        Me.KryptonHeaderGroup1.Panel.PerformLayout()
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KryptonHeaderGroup1 As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents ButtonSpecHeaderGroup1 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents manfakposlab1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents fehlerbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents userbox As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Friend WithEvents KryptonButton1 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton98 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
