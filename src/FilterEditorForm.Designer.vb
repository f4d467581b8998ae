<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterEditorForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FilterEditorForm))
        Me.KryptonHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.KryptonHeaderGroup()
        Me.ButtonSpecHeaderGroup1 = New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup()
        Me.KryptonButton1 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonButton9 = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.KryptonLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonLabel()
        Me.KryptonWrapLabel1 = New ComponentFactory.Krypton.Toolkit.KryptonWrapLabel()
        Me.addbut = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        Me.delbut = New ComponentFactory.Krypton.Toolkit.KryptonButton()
        CType(Me.KryptonHeaderGroup1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KryptonHeaderGroup1.Panel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KryptonHeaderGroup1.Panel.SuspendLayout()
        Me.KryptonHeaderGroup1.SuspendLayout()
        Me.SuspendLayout()
        '
        'KryptonHeaderGroup1
        '
        Me.KryptonHeaderGroup1.ButtonSpecs.AddRange(New ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup() {Me.ButtonSpecHeaderGroup1})
        Me.KryptonHeaderGroup1.HeaderStylePrimary = ComponentFactory.Krypton.Toolkit.HeaderStyle.Secondary
        Me.KryptonHeaderGroup1.Location = New System.Drawing.Point(0, 0)
        Me.KryptonHeaderGroup1.Name = ""
        '
        'KryptonHeaderGroup1.Panel
        '
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonButton1)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonButton9)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonLabel1)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.KryptonWrapLabel1)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.addbut)
        Me.KryptonHeaderGroup1.Panel.Controls.Add(Me.delbut)
        Me.KryptonHeaderGroup1.Size = New System.Drawing.Size(663, 422)
        Me.KryptonHeaderGroup1.StateNormal.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.Back.Color2 = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.Back.ColorStyle = CType(26, ComponentFactory.Krypton.Toolkit.PaletteColorStyle)
        Me.KryptonHeaderGroup1.StateNormal.Back.Draw = ComponentFactory.Krypton.Toolkit.InheritBool.[True]
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Back.Color2 = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.KryptonHeaderGroup1.StateNormal.HeaderPrimary.Back.ColorStyle = ComponentFactory.Krypton.Toolkit.PaletteColorStyle.Solid
        Me.KryptonHeaderGroup1.TabIndex = 0
        Me.KryptonHeaderGroup1.ValuesPrimary.Heading = ""
        Me.KryptonHeaderGroup1.ValuesPrimary.Image = Global.App.Resources.Resources2.filter_klein
        Me.KryptonHeaderGroup1.ValuesSecondary.Heading = ""
        '
        'ButtonSpecHeaderGroup1
        '
        Me.ButtonSpecHeaderGroup1.Type = ComponentFactory.Krypton.Toolkit.PaletteButtonSpecStyle.Close
        Me.ButtonSpecHeaderGroup1.UniqueName = ""
        '
        'KryptonButton1
        '
        Me.KryptonButton1.Location = New System.Drawing.Point(286, 364)
        Me.KryptonButton1.Name = ""
        Me.KryptonButton1.Size = New System.Drawing.Size(165, 25)
        Me.KryptonButton1.StateNormal.Back.Color1 = System.Drawing.Color.Transparent
        Me.KryptonButton1.TabIndex = 32
        Me.KryptonButton1.Values.Image = Global.App.Resources.Resources2.cancel
        Me.KryptonButton1.Values.Text = ""
        '
        'KryptonButton9
        '
        Me.KryptonButton9.Location = New System.Drawing.Point(456, 364)
        Me.KryptonButton9.Name = ""
        Me.KryptonButton9.Size = New System.Drawing.Size(194, 25)
        Me.KryptonButton9.StateNormal.Back.Color1 = System.Drawing.Color.Transparent
        Me.KryptonButton9.TabIndex = 25
        Me.KryptonButton9.Values.Image = Global.App.Resources.Resources2.disk
        Me.KryptonButton9.Values.Text = ""
        '
        'KryptonLabel1
        '
        Me.KryptonLabel1.Location = New System.Drawing.Point(70, 307)
        Me.KryptonLabel1.Name = ""
        Me.KryptonLabel1.Size = New System.Drawing.Size(86, 16)
        Me.KryptonLabel1.StateNormal.LongText.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonLabel1.StateNormal.ShortText.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonLabel1.TabIndex = 31
        Me.KryptonLabel1.Values.Text = ""
        '
        'KryptonWrapLabel1
        '
        Me.KryptonWrapLabel1.AutoSize = False
        Me.KryptonWrapLabel1.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KryptonWrapLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.KryptonWrapLabel1.Location = New System.Drawing.Point(70, 210)
        Me.KryptonWrapLabel1.Name = ""
        Me.KryptonWrapLabel1.Size = New System.Drawing.Size(491, 93)
        Me.KryptonWrapLabel1.Text = ""
        '
        'addbut
        '
        Me.addbut.Location = New System.Drawing.Point(41, 79)
        Me.addbut.Name = ""
        Me.addbut.Size = New System.Drawing.Size(24, 24)
        Me.addbut.StateNormal.Back.Color1 = System.Drawing.Color.Transparent
        Me.addbut.StateNormal.Back.Color2 = System.Drawing.Color.Transparent
        Me.addbut.TabIndex = 29
        Me.addbut.Values.Image = Global.App.Resources.Resources2.add
        Me.addbut.Values.Text = ""
        '
        'delbut
        '
        Me.delbut.Location = New System.Drawing.Point(41, 49)
        Me.delbut.Name = ""
        Me.delbut.Size = New System.Drawing.Size(24, 24)
        Me.delbut.StateNormal.Back.Color1 = System.Drawing.Color.Transparent
        Me.delbut.StateNormal.Back.Color2 = System.Drawing.Color.Transparent
        Me.delbut.TabIndex = 28
        Me.delbut.Values.Image = Global.App.Resources.Resources2.bin
        Me.delbut.Values.Text = ""
        '
        'FilterEditorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(663, 422)
        Me.Controls.Add(Me.KryptonHeaderGroup1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject(""), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = ""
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
    Friend WithEvents ButtonSpecHeaderGroup1 As ComponentFactory.Krypton.Toolkit.ButtonSpecHeaderGroup
    Friend WithEvents delbut As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents addbut As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonWrapLabel1 As ComponentFactory.Krypton.Toolkit.KryptonWrapLabel
    Friend WithEvents KryptonLabel1 As ComponentFactory.Krypton.Toolkit.KryptonLabel
    Friend WithEvents KryptonButton9 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents KryptonButton1 As ComponentFactory.Krypton.Toolkit.KryptonButton
End Class
