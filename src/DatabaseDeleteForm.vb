Imports ComponentFactory.Krypton.Toolkit

' Asks the master password before the selected database is deleted (ContractForm.DatabaseSettingsAndDeliveryNotes, dbkloeschenbutton);
' the counterpart of DatabaseUpdateForm.
Public Class dbdeletepwenter
    Inherits System.Windows.Forms.Form
    Friend WithEvents passwordtb As New KryptonMaskedTextBox
    Friend WithEvents okbutton As New KryptonButton
    Friend WithEvents nvabbrechenbutton As New KryptonButton

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Size = New Size(320, 140)
        Text = "Masterpasswort"
        passwordtb.PasswordChar = "*"c
        passwordtb.SetBounds(12, 12, 280, 24)
        okbutton.SetBounds(12, 50, 130, 28)
        okbutton.Values.Text = "Löschen"
        nvabbrechenbutton.SetBounds(162, 50, 130, 28)
        nvabbrechenbutton.Values.Text = "Abbrechen"
        Controls.AddRange(New Control() {passwordtb, okbutton, nvabbrechenbutton})
    End Sub

    ''' <summary>
    ''' Reads the selected row of ContractForm.dbkonfiggrid. Cell 2 names the registry subkey that
    ''' holds the credentials, cell 4 is the server and cell 5 is the database. The method first
    ''' checks the typed password against that database and only then drops it. On a wrong password
    ''' it returns without deleting anything and leaves the dialog open.
    ''' </summary>
    Public Sub DeleteDatabase()
        Try
            ' With no selected row, SelectedRows(0) throws; the Catch below reports it and nothing
            ' is deleted.
            Dim row As DataGridViewRow = My.Forms.ContractForm.dbkonfiggrid.SelectedRows(0)
            Dim configname As String = row.Cells(2).Value.ToString
            Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.xuserroot & configname)
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = row.Cells(4).Value.ToString
            builder.InitialCatalog = row.Cells(5).Value.ToString
            builder.IntegratedSecurity = False
            builder.UserID = regkey.GetValue(ContractForm.xuser).ToString
            ' The stored password is turned back with MapAndReverse(..., False) before it is used
            ' to log in.
            builder.Password = FormDataLoader.MapAndReverse(regkey.GetValue(ContractForm.xpasswort).ToString, False)
            Using db As New SqlClient.SqlConnection(builder.ConnectionString)
                db.Open()
                ' The typed text loses its ampersands and goes through MapAndReverse(..., True),
                ' the opposite direction from the login password. It is then compared as a string
                ' with the first column of the first row returned from mastertbl.
                If FormDataLoader.MapAndReverse(FormDataLoader.RemoveAmpersands(passwordtb.Text), True) <> CStr(New SqlClient.SqlCommand("SELECT masterpass FROM mastertbl", db).ExecuteScalar) Then
                    KryptonMessageBox.Show("Falscher Pass!")
                    Return
                End If
            End Using
            ' Pooled connections to the target database stay open after the Using block ends.
            ' Clearing the pools keeps them from making DROP DATABASE fail with the database in
            ' use.
            SqlClient.SqlConnection.ClearAllPools()
            ' Clearing the catalog stops the next connection from being opened inside the database
            ' it is about to drop.
            builder.InitialCatalog = ""
            Using master As New SqlClient.SqlConnection(builder.ConnectionString)
                master.Open()
                Dim quoter As New SqlClient.SqlCommandBuilder
                ' QuoteIdentifier brackets the name and escapes any closing bracket, so the cell
                ' value is used only as an identifier.
                Dim drop As New SqlClient.SqlCommand("DROP DATABASE " & quoter.QuoteIdentifier(row.Cells(5).Value.ToString), master)
                drop.ExecuteNonQuery()
            End Using
            ' The registry entry is removed only after the drop succeeded. If the drop throws,
            ' both the registry key and the grid row remain.
            Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.hivepath, True).DeleteSubKey(configname)
            ' Reloading the grid makes the deleted configuration disappear. ContractForm is
            ' re-enabled because it stays disabled while this dialog is open.
            FormDataLoader.LoadConfigGrid()
            My.Forms.ContractForm.Enabled = True
            Me.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    Private Sub okbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles okbutton.Click
        DeleteDatabase()
    End Sub

    Private Sub nvabbrechenbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles nvabbrechenbutton.Click
        ' Cancel only re-enables ContractForm and closes the dialog; nothing is checked or
        ' deleted.
        My.Forms.ContractForm.Enabled = True
        Me.Close()
    End Sub
End Class
