Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Navigator
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.ComponentModel.Container
Imports System.Data.Common
Imports System.Data.SqlClient.SqlConnection
Imports System.Drawing

Partial Module InvoiceDatabase

    Sub SeedDatabase()
        Try

            Dim cmd As SqlCommand
            Dim cnb As SqlConnectionStringBuilder
            Dim sql As String
            Dim img As Byte()
            Dim cn As New SqlConnection

            cnb = New SqlConnectionStringBuilder
            cnb.DataSource = My.Forms.ContractForm.ServerName
            cnb.InitialCatalog = My.Forms.ContractForm.DatabaseName
            cnb.IntegratedSecurity = False
            cnb.UserID = My.Forms.ContractForm.UserName
            cnb.Password = My.Forms.ContractForm.Password

            cn.ConnectionString = cnb.ConnectionString

            cn.Open()

            sql = "CREATE TABLE [System] (id int IDENTITY(1,1) PRIMARY KEY NONCLUSTERED, typ nvarchar (200), mnr int, bez nvarchar(1000), pro nvarchar(50), erz image); "
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("INSERT INTO System (bez) VALUES ('')", cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            sql &= ""
            sql &= ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("", cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            sql &= ""
            sql &= ""
            sql &= ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            sql = ""
            sql &= ""
            sql &= ""
            cmd = New SqlCommand(sql, cn)
            sql = cmd.ExecuteNonQuery

            img = FormDataLoader.ImageToBytes(App.Resources.Resources2.bankgebuehr, System.Drawing.Imaging.ImageFormat.Png)
            cmd = New SqlCommand("", cn)
            cmd.Parameters.Add("", SqlDbType.Image, img.Length).Value = img
            sql = cmd.ExecuteNonQuery

            img = FormDataLoader.ImageToBytes(App.Resources.Resources2.versand, System.Drawing.Imaging.ImageFormat.Png)
            cmd = New SqlCommand("", cn)
            cmd.Parameters.Add("", SqlDbType.Image, img.Length).Value = img
            sql = cmd.ExecuteNonQuery

            cn.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Module
