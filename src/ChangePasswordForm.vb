' Sets a new password on the tblbediener row whose id is ContractForm's BatchId, once both masked
' entries match. The connection uses ContractForm's server, database and SQL login. The row's
' ResetCount is read and shown in a Yes/No prompt. On Yes, one update stores the MapAndReverse
' result and increments ResetCount.
Imports System.Data.SqlClient
Public Class ChangePasswordForm

    Public Sub SavePassword()
        KryptonMaskedTextBox1.Select()
        ' Ampersands are stripped from both entries before the comparison, so "a&b" and "ab" count
        ' as matching.
        KryptonMaskedTextBox1.Text = FormDataLoader.RemoveAmpersands(KryptonMaskedTextBox1.Text)
        KryptonMaskedTextBox2.Text = FormDataLoader.RemoveAmpersands(KryptonMaskedTextBox2.Text)
        ' On a mismatch the form stays open and ContractForm stays disabled.
        If (KryptonMaskedTextBox1.Text <> KryptonMaskedTextBox2.Text) Then
            ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Repeat password salah", "Kirim", MessageBoxButtons.OK, MessageBoxIcon.None)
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
                sy = New SqlCommand("Select [ResetCount] from [tblbediener] where [id]=" + My.Forms.ContractForm.BatchId.ToString, ssl)
                s = CStr(sy.ExecuteScalar)
                ' Choosing No leaves the row unchanged, but the form still closes below.
                If (ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Password sudah dikirim, " + s + "kali sebelumnya. Kirim lagi?", "Repeat password", MessageBoxButtons.YesNo) = DialogResult.Yes) Then
                    sy = New SqlCommand("update [tblbediener] set [passwort]=@passwort, ResetCount=ResetCount+1 WHERE [id]=" + My.Forms.ContractForm.BatchId.ToString, ssl)
                    ' The stored value is the MapAndReverse output of the typed text, not the text
                    ' itself.
                    sy.Parameters.AddWithValue("@passwort", FormDataLoader.MapAndReverse(KryptonMaskedTextBox1.Text, True))
                    s = CStr(sy.ExecuteNonQuery)
                    ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Password berhasil dikirim", "Kirim", MessageBoxButtons.OK)
                End If
                ssl.Close()
            Catch ex As Exception
                ' After an error is reported, the form still closes and re-enables ContractForm.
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
        ' Cancelling re-enables ContractForm without touching the database.
        My.Forms.ContractForm.Enabled = True
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick brings this dialog to the front again while it is open.
        Me.BringToFront()
    End Sub
End Class
