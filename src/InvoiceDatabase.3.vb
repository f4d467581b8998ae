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
            cmd = New SqlCommand("INSERT INTO tblbediener (login, passwort, rechte, ntlogin, name, vorname, aktiv) VALUES (@login, @passwort, @rechte, @ntlogin, 'Administrator', '', @aktiv)", cn)
            cmd.Parameters.AddWithValue("@aktiv", StringDecoder.Decode("Pűɷͤ"))
            cmd.Parameters.AddWithValue("@login", "admin")
            cmd.Parameters.AddWithValue("@ntlogin", Environment.UserName)
            cmd.Parameters.AddWithValue("@passwort", FormDataLoader.MapAndReverse("admin", True))
            cmd.Parameters.AddWithValue("@rechte", CLng(2 ^ 31 - 1))
            sql = cmd.ExecuteNonQuery

            ' The assignment the customer form preselects (zuordnungsBox).
            cmd = New SqlCommand("INSERT INTO buchungen (id_b, buchung) VALUES (1, 'Standard')", cn)
            sql = cmd.ExecuteNonQuery

            ' The customer list's settings (sort by name, no filter) of the user the program reads them for.
            cmd = New SqlCommand("INSERT INTO users (iduser, username, aktbuch) VALUES (1, '', 1)", cn)
            sql = cmd.ExecuteNonQuery

            cmd = New SqlCommand("INSERT INTO allgdaten (zahlungsziel, prozentskonto, doku_pfad, mwstsatz) VALUES (14, 0, '', 19)", cn)
            sql = cmd.ExecuteNonQuery

            ' The VAT rates, article group, run time and shipping group the article editor offers (a new article preselects the third VAT rate).
            cmd = New SqlCommand("INSERT INTO mwst (name, mwst) VALUES ('19 %', 19), ('7 %', 7), ('0 %', 0)", cn)
            sql = cmd.ExecuteNonQuery
            cmd = New SqlCommand("INSERT INTO artikelgruppe (name, mengenrabatt, artikelrabatt) VALUES ('Standard', 0, 0)", cn)
            sql = cmd.ExecuteNonQuery
            cmd = New SqlCommand("INSERT INTO altlaufzeitartikel (name, dauer) VALUES ('unbefristet', '1')", cn)
            sql = cmd.ExecuteNonQuery
            cmd = New SqlCommand("INSERT INTO versandgruppe (name, beschreibung, bundzettel) VALUES ('Standard', '', 0)", cn)
            sql = cmd.ExecuteNonQuery

            ' The one row of company and dunning data that the master-data panel shows and saves.
            cmd = New SqlCommand("INSERT INTO firma (id, firma, firzus, fox, strasse, plz, ort, telefon, fax, email, internet, mahn1, mahn2, ust, ustid, fonr, vostnr, zhrreg, hrnr, bew, bezwen, kbiz, volksbank, sparda, lzz, geldabbuchen) " &
                                 "VALUES (1, '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '19', '0', '0', 0, 0)", cn)
            sql = cmd.ExecuteNonQuery

            ' The first journal number the contract check's bookkeeping counts on from.
            cmd = New SqlCommand("INSERT INTO JanKnj (JK_Broj) VALUES (0)", cn)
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
