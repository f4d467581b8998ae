<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatePickerForm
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
        Me.KryptonDateTimePicker1 = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker()
        Me.KryptonComboBox1 = New ComponentFactory.Krypton.Toolkit.KryptonComboBox()
        CType(Me.KryptonComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'KryptonDateTimePicker1
        '
        Me.KryptonDateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.KryptonDateTimePicker1.Location = New System.Drawing.Point(142, 109)
        Me.KryptonDateTimePicker1.Name = ""
        Me.KryptonDateTimePicker1.Size = New System.Drawing.Size(82, 20)
        Me.KryptonDateTimePicker1.StateActive.Content.Color1 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.KryptonDateTimePicker1.StateCommon.Back.Color1 = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.KryptonDateTimePicker1.StateCommon.Content.Color1 = System.Drawing.Color.Chocolate
        Me.KryptonDateTimePicker1.StateNormal.Back.Color1 = System.Drawing.Color.Lime
        Me.KryptonDateTimePicker1.StateNormal.Border.Color1 = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.KryptonDateTimePicker1.StateNormal.Border.DrawBorders = CType((((ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Top Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Bottom) _
                            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Left) _
                            Or ComponentFactory.Krypton.Toolkit.PaletteDrawBorders.Right), ComponentFactory.Krypton.Toolkit.PaletteDrawBorders)
        Me.KryptonDateTimePicker1.StateNormal.Content.Color1 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.KryptonDateTimePicker1.TabIndex = 0
        '
        'KryptonComboBox1
        '
        Me.KryptonComboBox1.DropDownWidth = 121
        Me.KryptonComboBox1.Location = New System.Drawing.Point(264, 267)
        Me.KryptonComboBox1.Name = ""
        Me.KryptonComboBox1.Size = New System.Drawing.Size(121, 22)
        Me.KryptonComboBox1.TabIndex = 1
        Me.KryptonComboBox1.Text = ""
        '
        'DatePickerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(739, 401)
        Me.Controls.Add(Me.KryptonComboBox1)
        Me.Controls.Add(Me.KryptonDateTimePicker1)
        Me.Name = ""
        Me.Text = ""
        CType(Me.KryptonComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents KryptonDateTimePicker1 As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
    Friend WithEvents KryptonComboBox1 As ComponentFactory.Krypton.Toolkit.KryptonComboBox
End Class
