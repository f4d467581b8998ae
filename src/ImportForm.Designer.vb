<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportForm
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ImportProgress = New System.Windows.Forms.ProgressBar()
        Me.ImportLog = New System.Windows.Forms.RichTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.dbcreatepb = New System.Windows.Forms.ProgressBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.RichTextBox3 = New System.Windows.Forms.RichTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.sichtenrtb = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabellenrtb = New System.Windows.Forms.RichTextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SqlBox = New System.Windows.Forms.RichTextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(13, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(988, 638)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ImportProgress)
        Me.TabPage1.Controls.Add(Me.ImportLog)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(980, 612)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Faktura lesen"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ImportProgress
        '
        Me.ImportProgress.BackColor = System.Drawing.Color.Black
        Me.ImportProgress.ForeColor = System.Drawing.Color.Lime
        Me.ImportProgress.Location = New System.Drawing.Point(19, 577)
        Me.ImportProgress.Name = "ImportProgress"
        Me.ImportProgress.Size = New System.Drawing.Size(940, 10)
        Me.ImportProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ImportProgress.TabIndex = 2
        Me.ImportProgress.Visible = False
        '
        'ImportLog
        '
        Me.ImportLog.Location = New System.Drawing.Point(19, 74)
        Me.ImportLog.Name = "ImportLog"
        Me.ImportLog.Size = New System.Drawing.Size(940, 496)
        Me.ImportLog.TabIndex = 1
        Me.ImportLog.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(19, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(229, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Faktur lesen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.dbcreatepb)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.RichTextBox3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.sichtenrtb)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.tabellenrtb)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(980, 612)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "In der Datenbank"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(820, 576)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(140, 23)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "Faktur erstellen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'dbcreatepb
        '
        Me.dbcreatepb.BackColor = System.Drawing.Color.Black
        Me.dbcreatepb.ForeColor = System.Drawing.Color.Lime
        Me.dbcreatepb.Location = New System.Drawing.Point(20, 560)
        Me.dbcreatepb.Name = "dbcreatepb"
        Me.dbcreatepb.Size = New System.Drawing.Size(940, 10)
        Me.dbcreatepb.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.dbcreatepb.TabIndex = 8
        Me.dbcreatepb.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 392)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Status Faktor-Prozesse"
        '
        'RichTextBox3
        '
        Me.RichTextBox3.BackColor = System.Drawing.Color.Lime
        Me.RichTextBox3.Location = New System.Drawing.Point(20, 406)
        Me.RichTextBox3.Name = "RichTextBox3"
        Me.RichTextBox3.Size = New System.Drawing.Size(940, 149)
        Me.RichTextBox3.TabIndex = 6
        Me.RichTextBox3.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 206)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Tabelleninhalt aus"
        '
        'sichtenrtb
        '
        Me.sichtenrtb.BackColor = System.Drawing.Color.Khaki
        Me.sichtenrtb.Location = New System.Drawing.Point(20, 220)
        Me.sichtenrtb.Name = "sichtenrtb"
        Me.sichtenrtb.Size = New System.Drawing.Size(940, 149)
        Me.sichtenrtb.TabIndex = 4
        Me.sichtenrtb.Text = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Tabelleninhalt von"
        '
        'tabellenrtb
        '
        Me.tabellenrtb.BackColor = System.Drawing.Color.Khaki
        Me.tabellenrtb.Location = New System.Drawing.Point(20, 32)
        Me.tabellenrtb.Name = "tabellenrtb"
        Me.tabellenrtb.Size = New System.Drawing.Size(940, 149)
        Me.tabellenrtb.TabIndex = 2
        Me.tabellenrtb.Text = ""
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.SqlBox)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(980, 612)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Lieferschein"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'SqlBox
        '
        Me.SqlBox.Location = New System.Drawing.Point(20, 83)
        Me.SqlBox.Name = "SqlBox"
        Me.SqlBox.Size = New System.Drawing.Size(940, 496)
        Me.SqlBox.TabIndex = 3
        Me.SqlBox.Text = ""
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(20, 33)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(229, 23)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Links generieren"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ImportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1035, 686)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "ImportForm"
        Me.Text = "Konsole"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ImportProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents ImportLog As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents dbcreatepb As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox3 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents sichtenrtb As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabellenrtb As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents SqlBox As System.Windows.Forms.RichTextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
