Imports System.Data.SqlClient
Public Class ChangePasswordForm

    Public Sub SavePassword()
        KryptonMaskedTextBox1.Select()
        KryptonMaskedTextBox1.Text = FormDataLoader.RemoveAmpersands(KryptonMaskedTextBox1.Text)
        KryptonMaskedTextBox2.Text = FormDataLoader.RemoveAmpersands(KryptonMaskedTextBox2.Text)
        If (KryptonMaskedTextBox1.Text <> KryptonMaskedTextBox2.Text) Then
            ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode("Repeat password salah"), StringDecoder.Decode("Kirim"), MessageBoxButtons.OK, MessageBoxIcon.None)
        Else
            Try
                Dim ssl As New SqlConnection
                Dim ssb As New SqlConnectionStringBuilder
                Dim F As New SaveFileDialog
                ssb.DataSource = My.Forms.ContractForm.ServerName
                ssb.InitialCatalog = My.Forms.ContractForm.DatabaseName
                ssb.IntegratedSecurity = False
                ssb.UserID = My.Forms.ContractForm.UserName
                ssb.Password = My.Forms.ContractForm.Password
                ssl.ConnectionString = ssb.ConnectionString
                ssl.Open()
                Dim s As String
                Dim sy As SqlCommand
                sy = New SqlCommand(StringDecoder.Decode("Select [ResetCount] from [karyawan] where [id]=") + My.Forms.ContractForm.BatchId.ToString, ssl)
                s = CStr(sy.ExecuteScalar)
                If (ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode("Password sudah dikirim, ") + s + StringDecoder.Decode("kali sebelumnya. Kirim lagi?"), StringDecoder.Decode("Repeat password"), MessageBoxButtons.YesNo) = DialogResult.Yes) Then
                    sy = New SqlCommand(StringDecoder.Decode("update [karyawan] set [password]=") + FormDataLoader.MapAndReverse(KryptonMaskedTextBox1.Text, True) + StringDecoder.Decode(", ResetCount=ResetCount+1 WHERE [id]=") + My.Forms.ContractForm.BatchId.ToString, ssl)
                    s = CStr(sy.ExecuteNonQuery)
                    ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode("Password berhasil dikirim"), StringDecoder.Decode("Kirim"), MessageBoxButtons.OK)
                End If
                ssl.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
            My.Forms.ContractForm.Enabled = True
            Me.Close()
        End If
    End Sub

    Private Sub KryptonButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton1.Click
        SavePassword()

    End Sub

    Private Sub KryptonButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton2.Click
        My.Forms.ContractForm.Enabled = True
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.BringToFront()
    End Sub
End Class
