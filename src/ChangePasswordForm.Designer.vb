<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangePasswordForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.KryptonHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.KryptonButton2 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton1 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonMaskedTextBox2 = New ComponentFactory.Krypton.Toolkit.KryptonMaskedTextBox()
        Me.KryptonLabel2 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonMaskedTextBox1 = New ComponentFactory.Krypton.Toolkit.KryptonMaskedTextBox()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonPalette1 = New ComponentFactory.Krypton.Toolkit.KryptonPalette(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonHeaderGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonHeaderGroup1.Panel.SuspendLayout()
        Me.KryptonHeaderGroup1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KryptonHeaderGroup1
        '
        Me.KryptonHeaderGroup1.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.KryptonHeaderGroup1.Location = New System.Drawing.Point(0, 0)
        Me.KryptonHeaderGroup1.Name = StringDecoder.Decode("KryptonHeaderGroup1")
        '
        'KryptonHeaderGroup1.Panel
        '
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonButton2)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonButton1)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonMaskedTextBox2)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonLabel2)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonMaskedTextBox1)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonHeaderGroup1.Size = New System.Drawing.Size(255, 185)
        Me.KryptonHeaderGroup1.StateNormal.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.Back.Color2 = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.Back.ColorAlign = ComponentFactory.Krypton.Toolkit.PaletteRectangleAlign.Control
        Me.KryptonHeaderGroup1.StateNormal.Back.ColorStyle = CType(26, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.KryptonHeaderGroup1.StateNormal.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Back.Color2 = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Content.LongText.Color1 = System.Drawing.Color.White
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Content.LongText.Color2 = System.Drawing.Color.White
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Content.ShortText.Color1 = System.Drawing.Color.Black
        Me.KryptonHeaderGroup1.StateNormal.HeaderSecondary.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.HeaderSecondary.Back.Color2 = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.KryptonHeaderGroup1.TabIndex = 0
        Me.KryptonHeaderGroup1.ValuesPrimary.Heading = StringDecoder.Decode("")
        Me.KryptonHeaderGroup1.ValuesPrimary.Image = Global.App.Resources.Resources2.keysmall
        Me.KryptonHeaderGroup1.ValuesSecondary.Heading = StringDecoder.Decode("")
        '
        'KryptonButton2
        '
        Me.KryptonButton2.Location = New System.Drawing.Point(23, 102)
        Me.KryptonButton2.Name = StringDecoder.Decode("")
        Me.KryptonButton2.Size = New System.Drawing.Size(81, 25)
        Me.KryptonButton2.TabIndex = 5
        Me.KryptonButton2.Values.Text = StringDecoder.Decode("")
        '
        'KryptonButton1
        '
        Me.KryptonButton1.Location = New System.Drawing.Point(187, 102)
        Me.KryptonButton1.Name = StringDecoder.Decode("")
        Me.KryptonButton1.Size = New System.Drawing.Size(40, 25)
        Me.KryptonButton1.TabIndex = 4
        Me.KryptonButton1.Values.Text = StringDecoder.Decode("")
        '
        'KryptonMaskedTextBox2
        '
        Me.KryptonMaskedTextBox2.Location = New System.Drawing.Point(23, 74)
        Me.KryptonMaskedTextBox2.Name = StringDecoder.Decode("")
        Me.KryptonMaskedTextBox2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.KryptonMaskedTextBox2.Size = New System.Drawing.Size(204, 21)
        Me.KryptonMaskedTextBox2.TabIndex = 1
        Me.KryptonMaskedTextBox2.UseSystemPasswordChar = True
        '
        'KryptonLabel2
        '
        Me.KryptonLabel2.Location = New System.Drawing.Point(23, 58)
        Me.KryptonLabel2.Name = StringDecoder.Decode("")
        Me.KryptonLabel2.Size = New System.Drawing.Size(177, 17)
        Me.KryptonLabel2.TabIndex = 3
        Me.KryptonLabel2.Values.Text = StringDecoder.Decode("")
        '
        'KryptonMaskedTextBox1
        '
        Me.KryptonMaskedTextBox1.Location = New System.Drawing.Point(23, 28)
        Me.KryptonMaskedTextBox1.Name = StringDecoder.Decode("")
        Me.KryptonMaskedTextBox1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.KryptonMaskedTextBox1.Size = New System.Drawing.Size(204, 21)
        Me.KryptonMaskedTextBox1.TabIndex = 0
        Me.KryptonMaskedTextBox1.UseSystemPasswordChar = True
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.Location = New System.Drawing.Point(23, 12)
        Me.KryptonLabel1.Name = StringDecoder.Decode("")
        Me.KryptonLabel1.Size = New System.Drawing.Size(104, 17)
        Me.KryptonLabel1.TabIndex = 2
        Me.KryptonLabel1.Values.Text = StringDecoder.Decode("")
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'ChangePasswordForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(255, 185)
        Me.Controls.Add(Me.KryptonHeaderGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = StringDecoder.Decode("")
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = StringDecoder.Decode("")
        CType(Me.KryptonHeaderGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.Panel.ResumeLayout(False)
        Me.KryptonHeaderGroup1.Panel.PerformLayout()
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KryptonHeaderGroup1 As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents KryptonMaskedTextBox1 As ComponentFactory.Krypton.Toolkit.KryptonMaskedTextBox
    Friend WithEvents KryptonPalette1 As ComponentFactory.Krypton.Toolkit.KryptonPalette
    Friend WithEvents KryptonMaskedTextBox2 As ComponentFactory.Krypton.Toolkit.KryptonMaskedTextBox
    Friend WithEvents KryptonLabel2 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonButton1 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton2 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
