<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextConverterForm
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
        Me.inputbox = New System.Windows.Forms.RichTextBox()
        Me.outputbox = New System.Windows.Forms.RichTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'inputbox
        '
        Me.inputbox.Location = New System.Drawing.Point(13, 13)
        Me.inputbox.Name = ""
        Me.inputbox.Size = New System.Drawing.Size(1291, 285)
        Me.inputbox.TabIndex = 0
        Me.inputbox.Text = ""
        '
        'outputbox
        '
        Me.outputbox.Location = New System.Drawing.Point(12, 317)
        Me.outputbox.Name = ""
        Me.outputbox.Size = New System.Drawing.Size(1291, 285)
        Me.outputbox.TabIndex = 1
        Me.outputbox.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1096, 608)
        Me.Button1.Name = ""
        Me.Button1.Size = New System.Drawing.Size(207, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = ""
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.Silver
        Me.ProgressBar1.ForeColor = System.Drawing.Color.LimeGreen
        Me.ProgressBar1.Location = New System.Drawing.Point(13, 614)
        Me.ProgressBar1.Name = ""
        Me.ProgressBar1.Size = New System.Drawing.Size(1077, 13)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 3
        Me.ProgressBar1.Visible = False
        '
        'TextConverterForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1316, 640)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.outputbox)
        Me.Controls.Add(Me.inputbox)
        Me.Name = ""
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = ""
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents inputbox As System.Windows.Forms.RichTextBox
    Friend WithEvents outputbox As System.Windows.Forms.RichTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

End Class
