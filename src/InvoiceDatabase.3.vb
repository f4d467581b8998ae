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

            sql = "INSERT INTO velag (verlagskuerzel, verlagsort, verlagsname, mpdbversion, lastuserid, rechnungsdatum, bkontrolltext, KuchenDiagrammein, "
            sql &= "lastschriftStornoIntervallTagevon, lastschriftStornoIntervallTagebis, lastschriftStornoMailabsender, lastschriftStornoMailTitel, lastschriftStornoMailText, "
            sql &= "kontofuellzeichen, spezialkundenbox, spezialkundenfarbe, zahlungskondvkbk) "
            sql &= "VALUES ('', '', '', @version, 0, '', '', '', '0', '0', '', '', '', '0', '', 0, 0)"
            cmd = New SqlCommand(sql, cn)
            cmd.Parameters.AddWithValue("@version", CInt(My.Settings.supporteddbversion))
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("INSERT INTO dbversion (buchversion) VALUES (@version)", cn)
            cmd.Parameters.AddWithValue("@version", CInt(My.Settings.supporteddbversion))
            sql = cmd.ExecuteNonQuery

            ' The first user: login admin, password admin, every right; the system user who creates the database is logged in as him.
            cmd = New SqlCommand("INSERT INTO tblbediener (id, login, passwort, rechte, ntlogin, name, vorname) VALUES (1, @login, @passwort, @rechte, @ntlogin, 'Administrator', '')", cn)
            cmd.Parameters.AddWithValue("@login", "admin")
            cmd.Parameters.AddWithValue("@ntlogin", Environment.UserName)
            cmd.Parameters.AddWithValue("@passwort", FormDataLoader.MapAndReverse("admin", True))
            cmd.Parameters.AddWithValue("@rechte", CLng(2 ^ 31 - 1))
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("INSERT INTO allgdaten (zahlungsziel, prozentskonto, doku_pfad, mwstsatz) VALUES (14, 0, '', 19)", cn)
            sql = cmd.ExecuteNonQuery

            ' The master password (updating or deleting the database): admin.
            cmd = New SqlCommand("INSERT INTO mastertbl (dbversion, masterpass) VALUES (@version, @masterpass)", cn)
            cmd.Parameters.AddWithValue("@version", CInt(My.Settings.supporteddbversion))
            cmd.Parameters.AddWithValue("@masterpass", FormDataLoader.MapAndReverse("admin", True))
            sql = cmd.ExecuteNonQuery

            cn.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Module
