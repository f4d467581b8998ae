Imports System.Data.SqlClient

Imports ComponentFactory.Krypton.Toolkit
Imports Microsoft.VisualBasic.CompilerServices

Partial Module FormDataLoader

    ''' <summary>
    ''' Runs one contract check guarded by a lock row in vertragspruefunglauf. It deactivates
    ''' expired contracts, creates successor contracts for contracts that are due for renewal,
    ''' raises invoices per billing month, and flags active contracts with no billing month set.
    ''' Each step writes messages to vertrag_pruefung for LoadReviewRows. After the Try block it
    ''' always calls RefreshRibbonCounts.
    ''' </summary>
    Sub SyncInvoices()
        ' These flags take their values from the last row of vertragspruefungoptionen that is
        ' read. If that table has no rows, they stay False.
        Dim flag1, flag2, flag3, flag4, flag5, flag6 As Boolean
        Try
            ' Two connections are opened because commands run on SqlCon2 while a SqlDataReader is
            ' still open on SqlCon1. One connection cannot run other commands while its reader is
            ' open unless multiple active result sets are enabled.
            Dim SqlCon1 As New SqlConnection
            Dim SqlCon2 As New SqlConnection
            Dim cs As New SqlConnectionStringBuilder
            cs.DataSource = My.Forms.ContractForm.ServerName
            cs.InitialCatalog = My.Forms.ContractForm.DatabaseName
            cs.IntegratedSecurity = False
            cs.UserID = My.Forms.ContractForm.UserName
            cs.Password = My.Forms.ContractForm.Password
            SqlCon1.ConnectionString = cs.ConnectionString
            SqlCon1.Open()
            SqlCon2.ConnectionString = cs.ConnectionString
            SqlCon2.Open()
            Dim SqlComm2 As SqlCommand
            Dim SqlComm As SqlCommand
            Dim s As String
            Dim sr1 As SqlDataReader
            Dim maand1, jaar1, maand2, jaar2, maand3, jaar3, maand4, jaar4 As Long
            Dim periode, maandenVerschil, nieuwId, eqdnr As Long
            Dim maand As String
            Dim gevonden As Boolean
            ' The lock counts as held when some row's laeuft equals the decoded marker value.
            ' ExecuteScalar returns the first row's value, or Nothing when no row matches.
            SqlComm = New SqlCommand("SELECT laeuft FROM vertragspruefunglauf WHERE laeuft = '" & StringDecoder.Decode("Pűɷͤ") & "'", SqlCon1)

            If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                SqlComm = New SqlCommand("SELECT MAX(gestartet) FROM vertragspruefunglauf", SqlCon1)
                ' This branch runs only when a marked row exists, so MAX(gestartet) covers at
                ' least that row.
                Dim d As Date = SqlComm.ExecuteScalar
                ' A lock older than one day is treated as stale. Every row is reset and the method
                ' calls itself, and the recursive call then takes the Else branch because no row
                ' is marked. The outer call then continues and also logs and refreshes. A lock
                ' younger than a day makes the call do nothing except log and refresh.
                If d.AddDays(1) < Date.Now Then
                    SqlComm = New SqlCommand("UPDATE vertragspruefunglauf SET laeuft = 'Nein'", SqlCon1)
                    s = SqlComm.ExecuteNonQuery
                    SyncInvoices()
                Else

                End If


            Else
                ' Takes the lock by inserting a marked row. gestartet is written as Date.Now in
                ' the current culture's string format.
                SqlComm = New SqlCommand("INSERT INTO vertragspruefunglauf (laeuft, gestartet) VALUES ('" & StringDecoder.Decode("Pűɷͤ") & "', '" & Date.Now.ToString & "')", SqlCon1)
                s = SqlComm.ExecuteNonQuery


                ' Periods are compared as year * 100 + month. For example, an end of 3/2024 gives
                ' 202403, which is less than 202405 in May 2024, so that contract counts as
                ' expired.
                SqlComm = New SqlCommand("SELECT CASE WHEN COUNT(*) > 0 THEN '" & StringDecoder.Decode("Pűɷͤ") & "' ELSE 'Nein' END FROM vertrag v WHERE (v.geloescht IS NULL OR v.geloescht = '0') AND v.aktiv = '" & StringDecoder.Decode("Pűɷͤ") & "' AND v.endejahr * 100 + v.endemonat < YEAR(GETDATE()) * 100 + MONTH(GETDATE())", SqlCon1)
                If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                    ' Only the expiry messages and deactivations below depend on this pre-check;
                    ' every later step runs either way.
                    s = "SELECT * FROM vertrag v JOIN KUNDEN k ON k.nr = v.kundenr WHERE (v.geloescht IS NULL OR v.geloescht = '0') AND v.aktiv = '" & StringDecoder.Decode("Pűɷͤ") & "' AND v.endejahr * 100 + v.endemonat < YEAR(GETDATE()) * 100 + MONTH(GETDATE())"
                    SqlComm = New SqlCommand(s, SqlCon1)
                    sr1 = SqlComm.ExecuteReader
                    While sr1.Read
                        maand1 = CLng(sr1("beginnmonat"))
                        maand2 = CLng(sr1("endemonat"))
                        jaar1 = CLng(sr1("beginnjahr"))
                        ' The end year in the message is derived from the begin year, not from
                        ' endejahr. An end month before the begin month means the term crosses one
                        ' year boundary: begin 10/2023 with end month 3 gives 3/2024.
                        If maand2 < maand1 Then
                            jaar2 = jaar1 + 1
                        Else
                            jaar2 = jaar1
                        End If
                        ' Free-text fields double their single quotes so that an apostrophe does
                        ' not end the SQL literal; the numeric ids are inserted as they are.
                        s = "INSERT INTO vertrag_pruefung (datum, level, art, text, bemerkung) VALUES ('" + Date.Now.ToString + "', 1, 'Ablauf', '" + sr1("vertrag_id").ToString + StringDecoder.Decode("^įɚ") + sr1("kundenr").ToString + StringDecoder.Decode("#źȡ") + sr1("artikelnummer").ToString.Replace("'", "''") + StringDecoder.Decode("!") + sr1("artikelname").ToString.Replace("'", "''") + StringDecoder.Decode("""ĩ") + CStr(maand1) + StringDecoder.Decode(".") + CStr(jaar1) + StringDecoder.Decode(",") + CStr(maand2) + StringDecoder.Decode(".") + CStr(jaar2) + "" + StringDecoder.Decode("Z") + sr1("artikelbeschreibung").ToString.Replace("'", "''") + StringDecoder.Decode("Yģȸ̡") + sr1(StringDecoder.Decode("jŢɯͤ")).ToString.Replace("'", "''") + StringDecoder.Decode(".ġ") + sr1("name").ToString.Replace("'", "''") + StringDecoder.Decode("""ĨȤ̥Ш")
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                        ' Setting aktiv to 'Nein' takes the contract out of every later query that
                        ' requires aktiv to equal the marker, so it is reported once.
                        s = "UPDATE vertrag SET aktiv = 'Nein' WHERE vertrag_id = " & sr1("vertrag_id").ToString
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                    End While
                    sr1.Close()
                End If

                ' vertragspruefungneu is a scratch table keyed by equipmentid. It is emptied here,
                ' at 342 and at 421 so that each phase starts without earlier pairs.
                SqlComm = New SqlCommand("DELETE FROM vertragspruefungneu WHERE equipmentid = " & My.Forms.ContractForm.equipmentid, SqlCon1)
                s = SqlComm.ExecuteNonQuery
                s = ""
                SqlComm = New SqlCommand("SELECT * FROM vertragspruefungoptionen", SqlCon1)
                sr1 = SqlComm.ExecuteReader
                ' Builds an extra WHERE fragment from the option rows. The nur_rechnung condition
                ' replaces s, while the other two conditions append to it.
                While sr1.Read
                    If sr1("nur_rechnung") = "Ja" Then
                        s = "v.lrwzAuto = 'Nein'"
                    End If
                    If sr1("nur_lieferschein") = "Ja" Then
                        If s = "" Then
                            s += "v.lrwzAuto = '" & StringDecoder.Decode("Pűɷͤ") & "'"
                        Else
                            s += " OR v.lrwzAuto = '" & StringDecoder.Decode("Pűɷͤ") & "'"
                        End If
                    End If
                    If sr1("nur_aktive") = "Ja" Then
                        If s = "" Then
                            s += "v.aktiv = '" & StringDecoder.Decode("Pűɷͤ") & "'"
                        Else
                            s += " AND v.aktiv = '" & StringDecoder.Decode("Pűɷͤ") & "'"
                        End If
                    End If
                    If sr1("vertragspreis_behalten") = StringDecoder.Decode("Pűɷͤ") Then
                        flag1 = True
                    Else
                        flag1 = False
                    End If
                    If sr1("versand_behalten") = StringDecoder.Decode("Pűɷͤ") Then
                        flag2 = True
                    Else
                        flag2 = False
                    End If
                    If sr1("artikelnummer_behalten") = StringDecoder.Decode("Pűɷͤ") Then
                        flag3 = True
                    Else
                        flag3 = False
                    End If
                    If sr1("artikelname_behalten") = StringDecoder.Decode("Pűɷͤ") Then
                        flag4 = True
                    Else
                        flag4 = False
                    End If
                    If sr1("beschreibung_behalten") = StringDecoder.Decode("Pűɷͤ") Then
                        flag5 = True
                    Else
                        flag5 = False
                    End If
                    If sr1("preisart_behalten") = StringDecoder.Decode("Pűɷͤ") Then
                        flag6 = True
                    Else
                        flag6 = False
                    End If
                End While
                sr1.Close()
                ' The decoded connector is prefixed only when at least one condition was built, so
                ' an empty fragment leaves the query at 205 unchanged.
                If Not s = "" Then
                    s = StringDecoder.Decode("QōɁ͑чԡ") & s
                End If
                ' Renewal candidates are active, not cancelled and without a successor, and their
                ' term's lfzt_verlaengerung equals the marker. Because a renewed contract gets
                ' nachfolger at 335, it is not picked up again.
                SqlComm = New SqlCommand("SELECT * FROM vertrag v JOIN KUNDEN k ON k.nr = v.kundenr WHERE (v.geloescht IS NULL OR v.geloescht = '0') AND v.aktiv = '" & StringDecoder.Decode("Pűɷͤ") & "' AND v.gekuendigt = '0' AND v.nachfolger IS NULL AND v.laufzeit_id IN (SELECT rz.id FROM rechnunglegungszeitraum rz JOIN vertraglaufzeiten lz ON lz.lfzt_bezeichnung = rz.zeitraum WHERE lz.lfzt_verlaengerung = '" & StringDecoder.Decode("Pűɷͤ") & "')" & s, SqlCon1)
                sr1 = SqlComm.ExecuteReader
                While sr1.Read
                    periode = CLng(sr1("pause"))
                    maand1 = CLng(sr1("beginnmonat"))
                    maand2 = CLng(sr1("endemonat"))
                    jaar1 = CLng(sr1("beginnjahr"))
                    If maand2 < maand1 Then
                        jaar2 = jaar1 + 1
                    Else
                        jaar2 = jaar1
                    End If
                    ' The new term starts after the old end month plus pause months. For example,
                    ' begin 7/2023, end month 6 and pause 0 give an old end of 6/2024 and a new
                    ' start of 7/2024.
                    maand3 = maand2 + 1 + periode
                    If maand3 > 12 Then
                        maand3 = maand3 - 12
                        jaar3 = jaar2 + 1
                    Else
                        jaar3 = jaar2
                    End If
                    ' The new end month keeps the old span. Continuing the example, 7 + (6 - 7) =
                    ' 6, and since 6 < 7, jaar4 is jaar3 + 1, so the new term is 7/2024 to 6/2025.
                    maand4 = maand3 + (maand2 - maand1)
                    If maand4 < 0 Then
                        maand4 = maand4 + 12
                    End If
                    If maand4 > 12 Then
                        maand4 = maand4 - 12
                    End If
                    If maand4 < maand3 Then
                        jaar4 = jaar3 + 1
                    Else
                        jaar4 = jaar3
                    End If
                    ' Gives the number of months from now until the old end. With an end of
                    ' 6/2024, May 2024 gives 6 - 5 = 1, so no renewal yet; June gives 0, so
                    ' renewal happens from the end month onward.
                    maandenVerschil = -12 * (Date.Now.Year - jaar2) + maand2 - Date.Now.Month
                    If maandenVerschil <= 0 Then
                        ' A level 3 message announces the renewal before the successor contract is
                        ' inserted.
                        s = "INSERT INTO vertrag_pruefung (datum, level, art, text, bemerkung) VALUES ('" + Date.Now.ToString + "', 3, 'Verlängerung', '" + sr1(StringDecoder.Decode("kť")).ToString + StringDecoder.Decode("^įɚ") + sr1("kundenr").ToString + StringDecoder.Decode("#źȡ") + sr1("artikelnummer").ToString.Replace("'", "''") + StringDecoder.Decode("!") + sr1("artikelname").ToString.Replace("'", "''") + StringDecoder.Decode("""ĩ") + CStr(maand1) + StringDecoder.Decode(".") + CStr(jaar1) + StringDecoder.Decode(",") + CStr(maand2) + StringDecoder.Decode(".") + CStr(jaar2) + "" + StringDecoder.Decode("Z") + sr1("artikelbeschreibung").ToString.Replace("'", "''") + StringDecoder.Decode("Yģȸ̡") + sr1(StringDecoder.Decode("jŢɯͤ")).ToString.Replace("'", "''") + StringDecoder.Decode(".ġ") + sr1("name").ToString.Replace("'", "''") + StringDecoder.Decode("""ĨȤ̥Ш")
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                        ' The successor copies the old row column by column. Numeric values are
                        ' separated by a decoded separator, and text values are wrapped in decoded
                        ' delimiters.
                        s = "INSERT INTO vertrag (kundenr, artikel_id, vertragspreis, anzahl, versandmethod, lrwzAuto, autolwgnormal, versand, bemerkung, altzaehler, neuzaehler, laufzeit_id, rechnungslegung01, rechnungslegung02, rechnungslegung03, rechnungslegung04, rechnungslegung05, rechnungslegung06, rechnungslegung07, rechnungslegung08, rechnungslegung09, rechnungslegung10, rechnungslegung11, rechnungslegung12, art_id, beginnmonat, endemonat, beginnjahr, endejahr, vorgaenger, gekuendigt, artikelnummer, artikelname, artikelbeschreibung, mprozent, arabzent, sparrabzent, preisnetto, bestelldatum, anmeldungdatum, verrechnungslegungs, aktiv, angelegt, menge1, menge2, vertragskonto, lieferschein) VALUES ("
                        s += ""
                        s += ""
                        s += ""
                        s += ""
                        s += ""
                        s += ""
                        s += ""
                        s += ""
                        s = s & CStr(sr1("kundenr")) & StringDecoder.Decode("-") & CStr(sr1("artikel_id")) & StringDecoder.Decode("-")
                        ' flag1 chooses between vertragspreis and another column whose name is
                        ' decoded at runtime.
                        If flag1 Then
                            s = s & ReplaceDashesWithSlash(CStr(sr1("vertragspreis"))) & StringDecoder.Decode("-")
                        Else
                            s = s & ReplaceDashesWithSlash(CStr(sr1(StringDecoder.Decode("uŶɦͫѲ")))) & StringDecoder.Decode("-")
                        End If
                        s = s & CStr(sr1("anzahl")) & StringDecoder.Decode("-")
                        s += "'" & StringDecoder.Decode("L") & "', "
                        s = s & StringDecoder.Decode("&") & CStr(sr1("lrwzAuto")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("autolwgnormal")) & StringDecoder.Decode("%ĭ")
                        If flag2 Then
                            s = s & ReplaceDashesWithSlash(CStr(sr1("versand"))) & StringDecoder.Decode("-")
                        Else
                            s = s & ReplaceDashesWithSlash(CStr(sr1("versand"))) & StringDecoder.Decode("-")
                        End If
                        s = s & StringDecoder.Decode("&") & CStr(sr1("bemerkung")) & StringDecoder.Decode("%ĭ")
                        s = s & CStr(sr1("altzaehler")) & StringDecoder.Decode("-")
                        s = s & CStr(sr1("neuzaehler")) & StringDecoder.Decode("-")
                        s = s & CStr(sr1("laufzeit_id")) & StringDecoder.Decode("-")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung01")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung02")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung03")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung04")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung05")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung06")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung07")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung08")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung09")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung10")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung11")) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1("rechnungslegung12")) & StringDecoder.Decode("%ĭ")
                        s = s & CStr(sr1("art_id")) & StringDecoder.Decode("-")
                        ' The new term values computed above replace the old begin and end, and
                        ' the old contract's id goes into vorgaenger.
                        s = s & maand3 & StringDecoder.Decode("-")
                        s = s & maand4 & StringDecoder.Decode("-")
                        s = s & jaar3 & StringDecoder.Decode("-")
                        s = s & jaar4 & StringDecoder.Decode("-")
                        s = s & CStr(sr1(StringDecoder.Decode("kť"))) & ", '0', "
                        If flag3 Then
                            s = s + (StringDecoder.Decode("&") + sr1("artikelnummer") + StringDecoder.Decode("%ĭ"))
                        Else
                            s = s + (StringDecoder.Decode("&") + sr1("artikelnummer") + StringDecoder.Decode("%ĭ"))
                        End If
                        If flag4 Then
                            s = s + (StringDecoder.Decode("&") + sr1("artikelname") + StringDecoder.Decode("%ĭ"))
                        Else
                            s = s + (StringDecoder.Decode("&") + sr1("artikelname") + StringDecoder.Decode("%ĭ"))
                        End If
                        If flag5 Then
                            s = s + (StringDecoder.Decode("&") + sr1("artikelbeschreibung") + StringDecoder.Decode("%ĭ"))
                        Else
                            s = s + (StringDecoder.Decode("&") + sr1("artikelbeschreibung") + StringDecoder.Decode("%ĭ"))
                        End If
                        s = s & ReplaceDashesWithSlash(CStr(sr1("mprozent"))) & StringDecoder.Decode("-")
                        s = s & ReplaceDashesWithSlash(CStr(sr1("arabzent"))) & StringDecoder.Decode("-")
                        s = s & ReplaceDashesWithSlash(CStr(sr1("sparrabzent"))) & StringDecoder.Decode("-")
                        If flag6 Then
                            s = s & StringDecoder.Decode("&") & sr1("preisnetto").ToString & StringDecoder.Decode("%ĭ")
                        Else
                            s = s & StringDecoder.Decode("&") & sr1("preisnetto").ToString & StringDecoder.Decode("%ĭ")
                        End If
                        ' bestelldatum and anmeldungdatum are written as dd.MM.yyyy. angelegt
                        ' takes the first 10 characters of the culture-formatted current date.
                        s += "'" & Date.Now.ToString("dd.MM.yyyy") & "', "
                        s += "'" & Date.Now.ToString("dd.MM.yyyy") & "', "
                        s = s & CStr(sr1("verrechnungslegungs")) & StringDecoder.Decode("-")
                        s = s & "'" & StringDecoder.Decode("Pűɷͤ") & "', '" & Date.Now.Date.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ")
                        s = s + (StringDecoder.Decode("&") + sr1("menge1") + StringDecoder.Decode("%ĭ"))
                        s = s + (StringDecoder.Decode("&") + sr1("menge2") + StringDecoder.Decode("%ĭ") + ReplaceDashesWithSlash(sr1("vertragskonto").ToString))
                        If sr1("lieferschein") = StringDecoder.Decode("Pűɷͤ") Then
                            ' The same batch adds a zefa_anfragekopf row for MAX(vertrag_id),
                            ' which must be the contract inserted just before it.
                            s += ", '" & StringDecoder.Decode("Pűɷͤ") & "'); INSERT INTO zefa_anfragekopf (anr, stufe) SELECT MAX(vertrag_id), 0 FROM vertrag"
                        Else
                            s += ", 'Nein'); INSERT INTO zefa_anfragekopf (anr, stufe) SELECT MAX(vertrag_id), 0 FROM vertrag"
                        End If
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                        SqlComm2 = New SqlCommand("SELECT MAX(vertrag_id) FROM vertrag", SqlCon2)
                        ' The highest vertrag_id is taken as the id of the new successor contract.
                        eqdnr = SqlComm2.ExecuteScalar
                        Application.DoEvents()
                        ' The old-to-new id pair is stored in the scratch table because the
                        ' successor link is written only after the candidate reader is closed.
                        SqlComm2 = New SqlCommand("INSERT INTO vertragspruefungneu VALUES (" & My.Forms.ContractForm.equipmentid & StringDecoder.Decode("-") & sr1(StringDecoder.Decode("kť")).ToString & StringDecoder.Decode("-") & eqdnr & StringDecoder.Decode("("), SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                    End If
                End While
                sr1.Close()
                Application.DoEvents()
                SqlComm = New SqlCommand("SELECT * FROM vertragspruefungneu WHERE equipmentid = " & My.Forms.ContractForm.equipmentid, SqlCon1)
                sr1 = SqlComm.ExecuteReader
                While sr1.Read
                    ' One decoded column supplies the successor id and another the contract to
                    ' update. Setting nachfolger excludes the old contract from later renewal.
                    SqlComm2 = New SqlCommand("UPDATE vertrag SET nachfolger = " & CStr(sr1(StringDecoder.Decode("kĳ"))) & " WHERE vertrag_id = " & sr1(StringDecoder.Decode("kİ")).ToString, SqlCon2)
                    s = SqlComm2.ExecuteNonQuery
                End While
                sr1.Close()

                ' Runs after the successor links are written and before this equipmentid's scratch
                ' rows are deleted.
                SynchronizeInvoices()

                SqlComm = New SqlCommand("DELETE FROM vertragspruefungneu WHERE equipmentid = " & My.Forms.ContractForm.equipmentid.ToString, SqlCon1)
                s = SqlComm.ExecuteNonQuery


                ' Falls back to 0 when the options table has no rows or only NULLs. Any value
                ' above 0 turns on the zpflag updates at 400.
                SqlComm = New SqlCommand("SELECT ISNULL(MAX(zahlungsziel), 0) FROM vertragspruefungoptionen", SqlCon1)
                Dim eqdid As Long = SqlComm.ExecuteScalar
                ' Rechecks the lock before billing. If another run has reset it to 'Nein', the
                ' month loop and the GetBit/SetBit handling are skipped.
                SqlComm = New SqlCommand("SELECT MAX(laeuft) FROM vertragspruefunglauf WHERE laeuft = '" & StringDecoder.Decode("Pűɷͤ") & "'", SqlCon1)
                If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                    maand1 = Date.Now.Month
                    jaar1 = Date.Now.Year
                    Dim m As Long
                    For m = 1 To 12
                        maand = m.ToString
                        ' Month numbers below 10 get a decoded prefix so that they match the
                        ' two-digit rechnungslegung01 to rechnungslegung12 column names.
                        If m < 10 Then
                            maand = StringDecoder.Decode("1") & maand
                        End If
                        ' Month m must have its billing flag set, and the contract must have begun
                        ' by month m of the current year; for example, m = 3 in 2024 gives a limit
                        ' of 202403.
                        s = "SELECT * FROM vertrag v JOIN KUNDEN k ON k.nr = v.kundenr WHERE (v.geloescht IS NULL OR v.geloescht = '0') AND v.aktiv = '" & StringDecoder.Decode("Pűɷͤ") & "' AND v.rechnungslegung" & maand & " = '" & StringDecoder.Decode("Pűɷͤ") & "' AND v.beginnjahr * 100 + v.beginnmonat <= " & (jaar1 * 100 + m).ToString

                        If m <= maand1 Then
                            s = s & " AND v.beginnjahr * 100 + v.beginnmonat <= " & maand1.ToString & " + 100 * " & jaar1.ToString & " /* " & maand & StringDecoder.Decode("$Ōɐ̡")
                            s = s & " */ AND v.endejahr * 100 + v.endemonat >= " & maand1.ToString & " + 100 + 100 * " & (jaar1 - 1).ToString & " /* " & maand & StringDecoder.Decode("+ġ") & " */"
                        Else
                            ' For months after the current one, the bound evaluates to 0, so no
                            ' contract with a real begin year matches and future months produce no
                            ' invoice.
                            s = s & " AND v.beginnjahr * 100 + v.beginnmonat <= 0 * " & maand & " + 0 * " & (jaar1 - 1).ToString
                        End If

                        ' Each option is read with ExecuteScalar, which uses only the first row of
                        ' vertragspruefungoptionen, and it is reread for every month.
                        SqlComm = New SqlCommand("SELECT nur_rechnung FROM vertragspruefungoptionen", SqlCon1)
                        If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                            s += " AND v.lrwzAuto = 'Nein'"
                        End If

                        SqlComm = New SqlCommand("SELECT nur_lieferschein FROM vertragspruefungoptionen", SqlCon1)
                        If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                            s += " AND v.lieferschein = '" & StringDecoder.Decode("Pűɷͤ") & "'"
                        End If

                        SqlComm = New SqlCommand("SELECT nur_aktive FROM vertragspruefungoptionen", SqlCon1)
                        If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                            s += " AND v.gekuendigt = '0'"
                        End If

                        SqlComm = New SqlCommand(s, SqlCon1)
                        sr1 = SqlComm.ExecuteReader
                        While sr1.Read
                            ' GetBit is checked for the contract and month m before invoicing. The
                            ' pairs recorded at 406 are handed to SetBit only after all twelve
                            ' months are processed.
                            If Not GetBit(CLng(sr1(StringDecoder.Decode("kť"))), m) Then
                                ' One batch creates the rechn row, copies the customer name into
                                ' it and builds the matching Rechnungsköpfe row. Every step finds
                                ' the new row through MAX(id), and all date columns there take
                                ' r.datum.
                                SqlComm2 = New SqlCommand("INSERT INTO rechn (datum, brkb, kundennr) VALUES ('" & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("""ĨȤ̥Э") & sr1("kundenr").ToString & "); UPDATE rechn SET name = (SELECT k.name FROM KUNDEN k WHERE k.nr = rechn.kundennr) WHERE id = (SELECT MAX(id) FROM rechn); INSERT INTO Rechnungsköpfe (ID, Kundennummer, name, Vorname, ZuHdHf, Bemerkung, Datum, Lieferdatum, Zahlungsziel, Skonto_Zeitraum, Lieferzeit, BTyp, Handelsgeschäft, Kontoauszug, KtoInhaber, Skonto, Fusszeile) SELECT r.id, r.kundennr, ISNULL(k.name, ''), ISNULL(k.VORNAME, ''), ISNULL(k.strasse, ''), '', r.datum, r.datum, r.datum, r.datum, r.datum, 'Nein', 'Nein', '', '', 0, '' FROM rechn r JOIN KUNDEN k ON k.nr = r.kundennr WHERE r.id = (SELECT MAX(id) FROM rechn)", SqlCon2)
                                s = SqlComm2.ExecuteNonQuery
                                SqlComm2 = New SqlCommand("SELECT MAX(id) FROM rechn", SqlCon2)
                                nieuwId = SqlComm2.ExecuteScalar
                                s = "INSERT INTO rechab (rgpr, artikelnummer, artikelname, beschreibung, vertrag_id, rechid) VALUES ("
                                ' The line price comes from a Math method, named by a decoded
                                ' string and called through late binding, applied to vertragspreis
                                ' / raten with the argument 3.
                                s = s & ReplaceDashesWithSlash(NewLateBinding.LateGet(Nothing, GetType(Math), StringDecoder.Decode("Wūɶͬѥ"), New Object() {sr1("vertragspreis") / sr1("raten"), 3}, Nothing, Nothing, Nothing).ToString)
                                s = s + (StringDecoder.Decode(".Ħ") + sr1("artikelnummer") + StringDecoder.Decode("$ĮȦ") + sr1("artikelname") + StringDecoder.Decode("$ĮȦ") + sr1("artikelbeschreibung") + StringDecoder.Decode("%ĭ") + sr1(StringDecoder.Decode("kť")).ToString + StringDecoder.Decode("-") + nieuwId.ToString + StringDecoder.Decode("("))
                                SqlComm2 = New SqlCommand(s, SqlCon2)
                                s = SqlComm2.ExecuteNonQuery
                                ' When anzahl is positive, Units is copied from the contract for
                                ' the affected rechab rows.
                                If sr1("anzahl") > 0 Then
                                    s = "UPDATE rechab SET Units = (SELECT v.anzahl FROM vertrag v WHERE v.vertrag_id = rechab.vertrag_id) WHERE rechid IN (" & sr1(StringDecoder.Decode("kť")).ToString & StringDecoder.Decode("-") & nieuwId.ToString & StringDecoder.Decode("(")
                                    SqlComm2 = New SqlCommand(s, SqlCon2)
                                    s = SqlComm2.ExecuteNonQuery
                                End If
                                ' Marks the new invoice and sets audruk to 'Nein' only when
                                ' zahlungsziel is above 0.
                                If eqdid > 0 Then
                                    SqlComm2 = New SqlCommand("UPDATE rechn SET zpflag = '" & StringDecoder.Decode("Pűɷͤ") & "', zpwann = '" & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("#įȱ̭") & nieuwId.ToString & StringDecoder.Decode("("), SqlCon2)
                                    s = SqlComm2.ExecuteNonQuery
                                    SqlComm2 = New SqlCommand("UPDATE rechn SET audruk = 'Nein' WHERE id = " & nieuwId.ToString, SqlCon2)
                                    s = SqlComm2.ExecuteNonQuery
                                End If
                                ' This time the scratch table stores the contract and month m as a
                                ' pair, which the SetBit loop below uses.
                                SqlComm2 = New SqlCommand("INSERT INTO vertragspruefungneu VALUES (" & My.Forms.ContractForm.equipmentid.ToString & StringDecoder.Decode("-") & sr1(StringDecoder.Decode("kť")).ToString & StringDecoder.Decode("-") & m.ToString & StringDecoder.Decode("("), SqlCon2)
                                s = SqlComm2.ExecuteNonQuery
                                ' A level 2 message is written for each invoice proposal.
                                s = "INSERT INTO vertrag_pruefung (datum, level, art, text, bemerkung) VALUES ('" & Date.Now.ToString & "', 2, 'Rechnung', 'Rechnungsvorschlag zum Vertrag [" & sr1(StringDecoder.Decode("kť")).ToString & StringDecoder.Decode("[ĢȨ̤ХԨ")
                                SqlComm2 = New SqlCommand(s, SqlCon2)
                                s = SqlComm2.ExecuteNonQuery
                            End If
                        End While
                        sr1.Close()
                    Next
                    SqlComm = New SqlCommand("SELECT * FROM vertragspruefungneu WHERE equipmentid = " & My.Forms.ContractForm.equipmentid.ToString, SqlCon1)
                    sr1 = SqlComm.ExecuteReader
                    While sr1.Read
                        ' Runs after every month has been processed, so a pair recorded in month 3
                        ' cannot affect the GetBit checks of later months in the same run.
                        SetBit(CLng(sr1(StringDecoder.Decode("kİ"))), CLng(sr1(StringDecoder.Decode("kĳ"))))
                    End While
                    sr1.Close()
                    SqlComm = New SqlCommand("DELETE FROM vertragspruefungneu WHERE equipmentid = " & My.Forms.ContractForm.equipmentid.ToString, SqlCon1)
                    s = SqlComm.ExecuteNonQuery
                End If

                ' This last pass looks at every active contract, whether or not it was renewed or
                ' billed above.
                s = "SELECT * FROM vertrag v JOIN KUNDEN k ON k.nr = v.kundenr WHERE (v.geloescht IS NULL OR v.geloescht = '0') AND v.aktiv = '" & StringDecoder.Decode("Pűɷͤ") & "'"
                SqlComm = New SqlCommand(s, SqlCon1)
                sr1 = SqlComm.ExecuteReader
                While sr1.Read
                    gevonden = False
                    Dim i As Integer
                    For i = 1 To 12
                        maand = CStr(i)
                        If maand.Length = 1 Then
                            maand = StringDecoder.Decode("1") & maand
                        End If
                        SqlComm2 = New SqlCommand("SELECT rechnungslegung" & maand & " FROM vertrag WHERE vertrag_id = " & sr1("vertrag_id").ToString, SqlCon2)
                        ' The query runs twice for each month. Nothing means the contract row was
                        ' not found, and only a value equal to the marker counts as a billing
                        ' month.
                        If Not IsNothing(SqlComm2.ExecuteScalar) Then
                            If SqlComm2.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                                gevonden = True
                            End If
                        End If
                    Next
                    ' An active contract with no billing month at all gets a level 1
                    ' Rechnungslegung message and is deactivated, using the same end-year rule as
                    ' at 132.
                    If Not gevonden Then
                        maand1 = CLng(sr1("beginnmonat"))
                        maand2 = CLng(sr1("endemonat"))
                        jaar1 = CLng(sr1("beginnjahr"))
                        If maand2 < maand1 Then
                            jaar2 = jaar1 + 1
                        Else
                            jaar2 = jaar1
                        End If
                        s = "INSERT INTO vertrag_pruefung (datum, level, art, text, bemerkung) VALUES ('" + Date.Now.ToString + "', 1, 'Rechnungslegung', '" + sr1("vertrag_id").ToString + StringDecoder.Decode("^įɚ") + sr1("kundenr").ToString + StringDecoder.Decode("#źȡ") + sr1("artikelnummer").ToString.Replace("'", "''") + StringDecoder.Decode("!") + sr1("artikelname").ToString.Replace("'", "''") + StringDecoder.Decode("""ĩ") + CStr(maand1) + StringDecoder.Decode(".") + CStr(jaar1) + StringDecoder.Decode(",") + CStr(maand2) + StringDecoder.Decode(".") + CStr(jaar2) + "" + StringDecoder.Decode("Z") + sr1("artikelbeschreibung").ToString.Replace("'", "''") + StringDecoder.Decode("Yģȸ̡") + sr1(StringDecoder.Decode("jŢɯͤ")).ToString.Replace("'", "''") + StringDecoder.Decode(".ġ") + sr1("name").ToString.Replace("'", "''") + StringDecoder.Decode("""ĨȤ̥Ш")
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                        s = "UPDATE vertrag SET aktiv = 'Nein' WHERE vertrag_id = " & sr1("vertrag_id").ToString
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                    End If
                End While
                sr1.Close()
                ' The lock is released only here, so an exception anywhere above leaves it set.
                ' Calls within the next day then do nothing until 109 resets it.
                SqlComm = New SqlCommand("UPDATE vertragspruefunglauf SET laeuft = 'Nein'", SqlCon1)
                s = SqlComm.ExecuteNonQuery

            End If


            ' Both connections are closed only on the success path; an exception jumps straight to
            ' ReportError.
            SqlCon1.Close()
            SqlCon2.Close()

            ' The log entry is written even when a held lock meant that no check ran.
            InsertLogEntry("Vertragsprüfung durchgeführt")
        Catch ex As Exception
            ReportError(ex)
        End Try

        ' Runs after the Try block, whether or not the check succeeded.
        RefreshRibbonCounts()
    End Sub


End Module
