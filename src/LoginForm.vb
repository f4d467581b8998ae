' Checks an operator's login against a SQL Server table and, on success, unlocks the main
' ContractForm. TryLogin strips ampersands from both fields, transforms the password with
' FormDataLoader.MapAndReverse, and connects with server and credentials held on ContractForm. It
' then checks in turn that the login exists, that the stored password matches and that the stored
' login is non-empty. Pressing Enter in either box or clicking the button starts TryLogin, and a
' timer keeps the dialog in front.
Imports System.Data.SqlClient

Public Class LoginForm

    Public Sub TryLogin()
        Try
            logintb.Select()
            ' The cleaned text is written back into both boxes, so they show exactly what is
            ' checked.
            logintb.Text = FormDataLoader.RemoveAmpersands(logintb.Text)
            passwordtb.Text = FormDataLoader.RemoveAmpersands(passwordtb.Text)

            Dim login As String = logintb.Text
            ' This transformed value, not the typed text, is what gets compared with the stored
            ' passwort column.
            Dim passwort As String = FormDataLoader.MapAndReverse(passwordtb.Text, True)

            Dim objconnection As New SqlConnection
            Dim objconstrungbuilder As New SqlConnectionStringBuilder

            objconstrungbuilder.DataSource = My.Forms.ContractForm.ServerName
            objconstrungbuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            objconstrungbuilder.IntegratedSecurity = False
            objconstrungbuilder.UserID = My.Forms.ContractForm.UserName
            objconstrungbuilder.Password = My.Forms.ContractForm.Password

            objconnection.ConnectionString = objconstrungbuilder.ConnectionString
            ' A failure opening the connection or in any query jumps to the Catch, which hands the
            ' exception to ReportError.
            objconnection.Open()

            Dim cmd As SqlCommand
            cmd = New SqlCommand("SELECT COUNT(*) FROM tblbediener where login= @login", objconnection)
            cmd.Parameters.AddWithValue("@login", login)

            If cmd.ExecuteScalar = 0 Then
                ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Der eingegebene Benutzername existiert nicht. Bitte prüfen sie ihre Eingabe und achten sie auf die Groß-Kleinschreibung bei der Eingabe.")
            Else
                cmd = New SqlCommand("SELECT id FROM tblbediener where login= @login", objconnection)
                cmd.Parameters.AddWithValue("@login", login)
                ' If several rows share the login, ExecuteScalar returns the first column of the
                ' first row, so only that id is used.
                Dim bediener As Long = cmd.ExecuteScalar
                cmd = New SqlCommand("SELECT passwort from tblbediener where id=" + bediener.ToString, objconnection)

                If passwort <> cmd.ExecuteScalar Then
                    ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Das eingegebene Passwort stimmt nicht. Bitte prüfen sie ihre Eingabe.")
                Else
                    cmd = New SqlCommand("SELECT login from tblbediener where id=" + bediener.ToString, objconnection)
                    ' This branch is reached when the entered login is empty and matches a row
                    ' whose login is empty: that row's password matched, yet the permission
                    ' message is shown.
                    If cmd.ExecuteScalar = "" Then
                        ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show("Der angemeldete Benutzer hat keinen Berechtigung. Das Login ist momentan nicht möglich.")
                    Else
                        ' The cancel handler branches on BatchId being -1, so setting it here
                        ' changes what cancel does afterwards.
                        My.Forms.ContractForm.BatchId = bediener
                        FormDataLoader.ConfigureMainForm()
                        My.Forms.ContractForm.Enabled = True
                        Me.Close()
                    End If
                End If
            End If
            objconnection.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub


    Private Sub logintb_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles logintb.KeyPress
        ' Chr(13) is the carriage return sent by the Enter key.
        If e.KeyChar = Chr(13) Then
            TryLogin()
        End If
    End Sub

    Private Sub passwordtb_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles passwordtb.KeyPress
        If e.KeyChar = Chr(13) Then
            TryLogin()
        End If
    End Sub

    Private Sub nvabbrechenbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvabbrechenbutton.Click
        ' With BatchId still -1, cancel opens the database configuration panel with its grid
        ' loaded instead of just returning to the main form.
        If My.Forms.ContractForm.BatchId = -1 Then
            Me.Close()
            My.Forms.ContractForm.IsEnabled = False
            My.Forms.ContractForm.dbkonfigpanel.Visible = True
            FormDataLoader.LoadConfigGrid()
            My.Forms.ContractForm.Enabled = True
            My.Forms.ContractForm.ApplyTabLayout()
            My.Forms.ContractForm.BringToFront()
            My.Forms.ContractForm.verlagspanel.ValuesPrimary.Heading = "meltaLio " + My.Settings.version.ToString + ""
        Else
            My.Forms.ContractForm.Enabled = True
            Me.Close()
        End If

    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick brings the dialog back to the front, so it stays above ContractForm.
        Me.BringToFront()
    End Sub

    Private Sub KryptonButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton1.Click

        TryLogin()
    End Sub

    Private Sub LoginForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The greeting uses CurrentUserName from ContractForm, which is a different value from the
        ' login typed here.
        anmeldungslab.Text = "Hallo " + My.Forms.ContractForm.CurrentUserName
    End Sub
End Class
