Imports ComponentFactory.Krypton.Toolkit

' Asks the master password before the selected database is deleted (ContractForm.68, dbkloeschenbutton).
Public Class dbdeletepwenter
    Inherits System.Windows.Forms.Form
    Friend WithEvents passwordtb As New KryptonMaskedTextBox
    Friend WithEvents okbutton As New KryptonButton
    Friend WithEvents nvabbrechenbutton As New KryptonButton

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(320, 140)
        passwordtb.PasswordChar = "*"c
        passwordtb.SetBounds(12, 12, 280, 24)
        okbutton.SetBounds(12, 50, 130, 28)
        okbutton.Values.Text = "Löschen"
        nvabbrechenbutton.SetBounds(162, 50, 130, 28)
        nvabbrechenbutton.Values.Text = "Abbrechen"
        Controls.AddRange(New Control() {passwordtb, okbutton, nvabbrechenbutton})
    End Sub

    Private Sub nvabbrechenbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles nvabbrechenbutton.Click
        My.Forms.ContractForm.Enabled = True
        Me.Close()
    End Sub
End Class
