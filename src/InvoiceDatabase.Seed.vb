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
            ' The layout of the address-label sheet (millimetres) that the print queue's label print reads.
            cmd = New SqlCommand("INSERT INTO tblAutoPrint (fldRecordName, fldDeadlineName, fldDeadlineMerk, fldAutoX, fldAutoY, fldAutoW, fldAutoH, fldPrintX, fldPrintY, fldPrintXBraket, fldPrintYBraket) VALUES ('AutoDeadline', '', '', 10, 10, 0, 0, 38, 70, '', '')", cn)
            sql = cmd.ExecuteNonQuery

            ' The one row of company and dunning data that the master-data panel shows and saves.
            cmd = New SqlCommand("INSERT INTO firma (id, firma, firzus, fox, strasse, plz, ort, telefon, fax, email, internet, mahn1, mahn2, ust, ustid, fonr, vostnr, zhrreg, hrnr, bew, bezwen, kbiz, volksbank, sparda, lzz, geldabbuchen) " &
                                 "VALUES (1, '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '19', '0', '0', 0, 0)", cn)
            sql = cmd.ExecuteNonQuery

            ' The print layouts of delivery notes (firma) and order confirmations (kuerzel): positions from the column defaults, every part shown.
            cmd = New SqlCommand("UPDATE firma SET b1 = @an, b2 = @an, b3 = @an, b4 = @an, b5 = @an, b6 = @an, b7 = @an, b8 = @an, b9 = @an; " &
                                 "INSERT INTO kuerzel (b1, b2, b3, b4, b5, b6, b7, b8) VALUES (@an, @an, @an, @an, @an, @an, @an, @an)", cn)
            cmd.Parameters.AddWithValue("@an", StringDecoder.Decode("Pűɷͤ"))
            sql = cmd.ExecuteNonQuery
            ' The one row of account and discount data that the master-data panel shows and saves.
            cmd = New SqlCommand("INSERT INTO konten (kontonr, iban1, iban2, bic, ktoinh, pzt, tzv) VALUES (0, 0, 0, 0, 0, 0, 0)", cn)
            sql = cmd.ExecuteNonQuery

            ' The print-template layouts (positions in mm, parts shown) that the options' print-template pages show.
            cmd = New SqlCommand("INSERT INTO Rechnungsgestaltung_ag (Kennwort, o, x, y, θ, ι, ια, ιβ, ιγ, ιδ, ιε, μ, ξ, ψ) VALUES ('kopf', '20', '20', '30', '40', 'ja', 'ja', 'ja', 'ja', 'ja', 'ja', '40', '100', '30')", cn)
            sql = cmd.ExecuteNonQuery
            cmd = New SqlCommand("INSERT INTO Rechnungsgestaltung_gast (Kennwort, d4, d1, d2, d6, d3, d9, d7, d10, d11, d12, d13, d8, d5, b1, b2, b3, b4, b5, b6, b7, b8, ιιδ) VALUES ('kopf', '20', '20', '30', '40', '40', '50', '100', '60', '70', '80', '90', '250', '30', 'ja', 'ja', 'ja', 'ja', 'ja', 'ja', 'ja', 'ja', 'ja')", cn)
            sql = cmd.ExecuteNonQuery
            cmd = New SqlCommand("INSERT INTO Rechnungsgestaltung_mensch (Kennwort, x, y, θ, ξ, ι, ια, ιε) VALUES ('kopf', '20', '30', '40', '100', 'ja', 'ja', 'ja')", cn)
            sql = cmd.ExecuteNonQuery
            ' The label and row templates (positions in mm, parts shown): one layout each (etw_nr 1).
            cmd = New SqlCommand("INSERT INTO druvo_etiketten (etw_nr, etw_an1, etw_an2, etw_an3, etw_an4, etw_an6, etw_an7, etw_absender, etw_linie, ja) VALUES (1, '20', '20', '30', '40', '50', '60', 1, 1, @an)", cn)
            cmd.Parameters.AddWithValue("@an", StringDecoder.Decode("Pűɷͤ"))
            sql = cmd.ExecuteNonQuery
            cmd = New SqlCommand("INSERT INTO druvo_gk (etw_nr, etw_gk1, etw_gk2, etw_gk3, etw_gk4, etw_gk5, etw_gk6, etw_gk7, etw_gk8, etw_gk9, etw_gk10a, etw_gk10b, etw_gk10c, etw_drucken1, etw_drucken2, etw_drucken3, etw_drucken4, etw_drucken5, etw_drucken6, etw_drucken7, etw_drucken8, ja) VALUES (1, '20', '50', '60', '30', '40', '50', '100', '30', '40', '50', '100', '30', 1, 1, 1, 1, 1, 1, 1, 1, @an)", cn)
            cmd.Parameters.AddWithValue("@an", StringDecoder.Decode("Pűɷͤ"))
            sql = cmd.ExecuteNonQuery
            ' The first journal number the contract check's bookkeeping counts on from.
            cmd = New SqlCommand("INSERT INTO JanKnj (JK_Broj) VALUES (0)", cn)
            sql = cmd.ExecuteNonQuery

            ' The master password (updating or deleting the database): admin.
            cmd = New SqlCommand("INSERT INTO mastertbl (dbversion, masterpass) VALUES (@version, @masterpass)", cn)
            cmd.Parameters.AddWithValue("@version", CInt(My.Settings.supporteddbversion))
            cmd.Parameters.AddWithValue("@masterpass", FormDataLoader.MapAndReverse("admin", True))
            sql = cmd.ExecuteNonQuery

            ' The settings of the invoice-sum diagram: white background, blue and orange bars, black writing.
            cmd = New SqlCommand("INSERT INTO diagstatistik (diagsrmonat, diagsrvertraege, durchschnitt, werte, hintergrundfarbe, balkenfarbe1, balkenfarbe2, schriftfarbe) VALUES ('NEIN', 2, 'NEIN', 'NEIN', @h, @b1, @b2, @s)", cn)
            cmd.Parameters.AddWithValue("@h", Color.White.ToArgb())
            cmd.Parameters.AddWithValue("@b1", Color.SteelBlue.ToArgb())
            cmd.Parameters.AddWithValue("@b2", Color.Orange.ToArgb())
            cmd.Parameters.AddWithValue("@s", Color.Black.ToArgb())
            sql = cmd.ExecuteNonQuery

            cn.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Module
