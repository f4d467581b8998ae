<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatabaseUpdateForm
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
        Me.components = New System.ComponentModel.Container
        Me.KryptonHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
        Me.KryptonButton1 = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.nvabbrechenbutton = New ComponentFactory.Krypton.Toolkit.KryptonButton
        Me.passwordtb = New ComponentFactory.Krypton.Toolkit.KryptonMaskedTextBox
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
        Me.KryptonHeaderGroup1.Name = "KryptonHeaderGroup1"
        '
        'KryptonHeaderGroup1.Panel
        '
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonButton1)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.nvabbrechenbutton)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.passwordtb)
        Me.KryptonHeaderGroup1.Size = New System.Drawing.Size(255, 150)
        Me.KryptonHeaderGroup1.StateNormal.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(216, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.Back.Color2 = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.Back.ColorAlign = ComponentFactory.Krypton.Toolkit.PaletteRectangleAlign.Local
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
        Me.KryptonHeaderGroup1.ValuesPrimary.Heading = ""
        Me.KryptonHeaderGroup1.ValuesPrimary.Image = Global.App.Resources.Resources2.keysmall
        Me.KryptonHeaderGroup1.ValuesSecondary.Heading = "!"
        '
        'KryptonButton1
        '
        Me.KryptonButton1.Location = New System.Drawing.Point(154, 78)
        Me.KryptonButton1.Name = "KryptonButton1"
        Me.KryptonButton1.Size = New System.Drawing.Size(75, 24)
        Me.KryptonButton1.StateNormal.Back.Color1 = System.Drawing.Color.Transparent
        Me.KryptonButton1.StateNormal.Back.Color2 = System.Drawing.Color.Transparent
        Me.KryptonButton1.TabIndex = 4
        Me.KryptonButton1.Values.Image = Global.App.Resources.Resources2.tick
        Me.KryptonButton1.Values.Text = "%ŋɨͣѸ"
        '
        'nvabbrechenbutton
        '
        Me.nvabbrechenbutton.Location = New System.Drawing.Point(25, 78)
        Me.nvabbrechenbutton.Name = "nvabbrechenbutton"
        Me.nvabbrechenbutton.Size = New System.Drawing.Size(100, 24)
        Me.nvabbrechenbutton.StateNormal.Back.Color1 = System.Drawing.Color.Transparent
        Me.nvabbrechenbutton.StateNormal.Back.Color2 = System.Drawing.Color.Transparent
        Me.nvabbrechenbutton.TabIndex = 3
        Me.nvabbrechenbutton.Values.Image = Global.App.Resources.Resources2.cancel
        Me.nvabbrechenbutton.Values.Text = ""
        '
        'passwordtb
        '
        Me.passwordtb.Location = New System.Drawing.Point(25, 34)
        Me.passwordtb.Name = "passwordtb"
        Me.passwordtb.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.passwordtb.Size = New System.Drawing.Size(204, 21)
        Me.passwordtb.TabIndex = 2
        Me.passwordtb.UseSystemPasswordChar = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'DatabaseUpdateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(255, 150)
        Me.Controls.Add(Me.KryptonHeaderGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = ""
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        CType(Me.KryptonHeaderGroup1.Panel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.Panel.ResumeLayout(False)
        Me.KryptonHeaderGroup1.Panel.PerformLayout()
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KryptonHeaderGroup1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KryptonHeaderGroup1 As ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup
    Friend WithEvents passwordtb As ComponentFactory.Krypton.Toolkit.KryptonMaskedTextBox
    Friend WithEvents KryptonPalette1 As ComponentFactory.Krypton.Toolkit.KryptonPalette
    Friend WithEvents KryptonButton1 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents nvabbrechenbutton As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
