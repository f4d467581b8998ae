' Mails an error report to the support address over SMTP with SSL. Loading makes the main form the
' owner and prefills the user's note, and every close, from either button or the header button,
' re-enables the main form. The send handler reads the sender, server and credentials from the
' main form, then shows a confirmation and closes on success.
Imports System.Net.Mail
Imports ComponentFactory.Krypton.Toolkit
Public Class ErrorReportForm

#Region "FormLoadClose"
    Private Sub ErrorReportForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close path, since all three buttons end in Me.Close.
        ContractForm.Enabled = True
    End Sub
    Private Sub ErrorReportForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Owner = ContractForm ' Mono adaptation: the window belongs to the main window, so it comes up in front of it while the main window is disabled.
        userbox.Text = Txt("02522")
    End Sub
#End Region

    Private Sub ButtonSpecHeaderGroup1_Click(sender As System.Object, e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        Me.Close()
    End Sub
    Private Sub KryptonButton1_Click(sender As Object, e As EventArgs) Handles KryptonButton1.Click
        Me.Close()
    End Sub

    Private Sub KryptonButton98_Click(sender As Object, e As EventArgs) Handles KryptonButton98.Click
        Try
            Dim Mail As New MailMessage(ContractForm.MailSender, ContractForm.SupportMailAddress)
            Mail.Subject = Txt("02523") & My.Settings.version
            ' The body holds an intro text, the error text, a second label and then the user's
            ' note, each separated by a blank line.
            Mail.Body = Txt("02524") + System.Environment.NewLine + System.Environment.NewLine + fehlerbox.Text + System.Environment.NewLine + System.Environment.NewLine + Txt("02525") + System.Environment.NewLine + System.Environment.NewLine + userbox.Text
            Dim smtp As New SmtpClient(ContractForm.MailServer)
            smtp.DeliveryMethod = SmtpDeliveryMethod.Network
            smtp.EnableSsl = True
            smtp.Credentials = New System.Net.NetworkCredential(ContractForm.MailUser, ContractForm.MailPassword)
            smtp.Send(Mail)
            KryptonMessageBox.Show(Txt("02526"), Txt("02527"), MessageBoxButtons.OK)
            Me.Close()
        Catch ex As Exception
            KryptonMessageBox.Show(Txt("02528"), Txt("02527"), MessageBoxButtons.OK)
        End Try
    End Sub

End Class
