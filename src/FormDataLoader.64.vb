Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail
Imports System.Linq
Imports System.Drawing.Color
Imports System.Security.Cryptography
Imports System.Text
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports System.Drawing.Text
Imports System.Threading
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Microsoft

Partial Module FormDataLoader

    Public Sub ConfigureMainForm()

        Try
            Dim myconn As New SqlClient.SqlConnection
            Dim stringbuilder As New SqlConnectionStringBuilder
            Dim mycommand As SqlClient.SqlCommand
            Dim packages As Long
            packages = 50


            stringbuilder.DataSource = zeefaktur.DatabaseServer 'Server|Instanzename
            stringbuilder.InitialCatalog = zeefaktur.DatabaseName 'Datenbankname
            stringbuilder.IntegratedSecurity = False
            stringbuilder.UserID = zeefaktur.DatabaseUser 'Benutzer
            stringbuilder.Password = zeefaktur.DatabasePassword 'Passwort
            myconn.ConnectionString = stringbuilder.ConnectionString
            myconn.Open()

            zeefaktur.ribkunden.Visible = True
            zeefaktur.kdstammdatenpage.Visible = True
            zeefaktur.kdvertraegepage.Visible = True
            zeefaktur.ribartikel.Visible = True

            zeefaktur.fgruppenpage.Visible = True
            zeefaktur.agruppenpage.Visible = True
            zeefaktur.ribauftragswesen.Visible = True
            zeefaktur.agkpage.Visible = True
            zeefaktur.agvpage.Visible = True
            zeefaktur.abpage.Visible = True
            zeefaktur.lspage.Visible = True
            zeefaktur.ribvertragspruefung.Visible = True
            zeefaktur.ribfakturierung.Visible = True
            zeefaktur.fakvertragswesenpage.Visible = True
            zeefaktur.fakmanuellpage.Visible = True
            zeefaktur.ribrw.Visible = True
            zeefaktur.rglastschriftpage.Visible = True
            zeefaktur.rgrechnungenpage.Visible = True
            zeefaktur.ribversand.Visible = True
            zeefaktur.ribauswertungen.Visible = True
            zeefaktur.diagpage.Visible = True
            zeefaktur.listenpage.Visible = True

            zeefaktur.ribdruckstapel.Visible = True
            zeefaktur.ribstammdaten.Visible = True
            zeefaktur.ribeinstellungen.Visible = True


            zeefaktur.infoimportlicbutton.Visible = True
            zeefaktur.ribnutzerverwaltung.Visible = True
            zeefaktur.ribimport.Visible = True
            zeefaktur.riblog.Visible = True
            zeefaktur.ribsicherung.Visible = True
            zeefaktur.ribruecksicherung.Visible = True

            zeefaktur.kundeneubutton.Visible = True
            zeefaktur.kundeloeschenbutton.Visible = True
            zeefaktur.kdagkbutton.Visible = True
            zeefaktur.kdagvbutton.Visible = True
            zeefaktur.kdabbutton.Visible = True
            zeefaktur.kdlsbutton.Visible = True
            zeefaktur.kdlastschriftbutton.Visible = True
            zeefaktur.kdrgbutton.Visible = True
            zeefaktur.kdrechnungenpage.Visible = True
            zeefaktur.kdnotizenpage.Visible = True
            zeefaktur.kddruckbundzetteletikettbutton.Visible = True
            zeefaktur.kddruckeinzeletikettbutton.Visible = True
            zeefaktur.kdwordbutton.Visible = True

            'Kundendaten verwalten
            If IsFeatureBitSet(zeefaktur.fme, 0) = False Then
                zeefaktur.ribkunden.Visible = False
            End If

            If IsFeatureBitSet(zeefaktur.fme, 1) = False Then
                zeefaktur.kundeneubutton.Visible = False
                zeefaktur.kundeloeschenbutton.Visible = False
                zeefaktur.kdstammdatenpage.Visible = False
            End If

            If IsFeatureBitSet(zeefaktur.fme, 2) = False Then
                zeefaktur.kdvertraegepage.Visible = False

            End If


            'Kundenverträge verwalten
            If IsFeatureBitSet(zeefaktur.fme, 3) = False Then
                zeefaktur.ribartikel.Visible = False
            End If

            'Artikelverwaltung
            If IsFeatureBitSet(zeefaktur.fme, 4) = False Then
                zeefaktur.fgruppenpage.Visible = False
                zeefaktur.agruppenpage.Visible = False
            End If

            'Auftragsgruppen und AB's verwalten
            If IsFeatureBitSet(zeefaktur.fme, 5) = False Then
                zeefaktur.kdagkbutton.Visible = False
                zeefaktur.kdagvbutton.Visible = False
                zeefaktur.kdabbutton.Visible = False
                zeefaktur.kdlsbutton.Visible = False
                zeefaktur.ribauftragswesen.Visible = False
            End If

            'Auftragsgruppenkopfdaten verwalten
            If IsFeatureBitSet(zeefaktur.fme, 6) = False Then
                zeefaktur.agkpage.Visible = False
                zeefaktur.kdagkbutton.Visible = False
            End If
            'Auftragsgruppenverträge verwalten
            If IsFeatureBitSet(zeefaktur.fme, 7) = False Then
                zeefaktur.agvpage.Visible = False
                zeefaktur.kdagvbutton.Visible = False
            End If

            'Auftragsbestäigungen verwalten()
            If IsFeatureBitSet(zeefaktur.fme, 8) = False Then
                zeefaktur.abpage.Visible = False
                zeefaktur.kdabbutton.Visible = False

            End If

            'Lieferscheine verwalten()
            If IsFeatureBitSet(zeefaktur.fme, 9) = False Then
                zeefaktur.lspage.Visible = False
                zeefaktur.kdlsbutton.Visible = False
            End If

            'Vertragsprüfung und Rechnungsworkflow
            If IsFeatureBitSet(zeefaktur.fme, 10) = False Then
                zeefaktur.ribvertragspruefung.Visible = False
            End If

            'Liste stornierte Rechnungen/Gutschriften
            If IsFeatureBitSet(zeefaktur.fme, 11) = False Then
                zeefaktur.kdlastschriftbutton.Visible = False
                zeefaktur.kdrgbutton.Visible = False
                zeefaktur.ribfakturierung.Visible = False
            End If
            'Auto-Rechnungen
            If IsFeatureBitSet(zeefaktur.fme, 12) = False Then

                zeefaktur.fakvertragswesenpage.Visible = False
            End If

            'Manuelle Rechnung
            If IsFeatureBitSet(zeefaktur.fme, 13) = False Then
                zeefaktur.fakmanuellpage.Visible = False
                zeefaktur.kdrgbutton.Visible = False
            End If

            'Lastschriften erstellen
            If IsFeatureBitSet(zeefaktur.fme, 14) = False Then
                zeefaktur.rglastschriftpage.Visible = False
                zeefaktur.kdlastschriftbutton.Visible = False
            End If

            'Rechnungen übersicht und Excel
            If IsFeatureBitSet(zeefaktur.fme, 30) = False Then
                zeefaktur.rgrechnungenpage.Visible = False

            End If

            'Rechnungsworkflow
            If IsFeatureBitSet(zeefaktur.fme, 15) = False Then
                zeefaktur.ribrw.Visible = False

            End If

            'Rechnungsversand
            If IsFeatureBitSet(zeefaktur.fme, 16) = False Then
                zeefaktur.ribversand.Visible = False

            End If

            'Auswertungen
            If IsFeatureBitSet(zeefaktur.fme, 17) = False Then
                zeefaktur.ribauswertungen.Visible = False
            End If

            'Diagramme
            If IsFeatureBitSet(zeefaktur.fme, 18) = False Then
                zeefaktur.diagpage.Visible = False
            End If

            'Listen
            If IsFeatureBitSet(zeefaktur.fme, 19) = False Then
                zeefaktur.listenpage.Visible = False
            End If

            'Druckupdate
            If IsFeatureBitSet(zeefaktur.fme, 20) = False Then
                zeefaktur.ribdruckstapel.Visible = False
            End If

            'Stammdaten
            If IsFeatureBitSet(zeefaktur.fme, 21) = False Then
                zeefaktur.ribstammdaten.Visible = False
            End If

            'Einstellungen
            If IsFeatureBitSet(zeefaktur.fme, 22) = False Then
                zeefaktur.ribeinstellungen.Visible = False
            End If

            'Infocenter
            If IsFeatureBitSet(zeefaktur.fme, 23) = False Then
                zeefaktur.infoimportlicbutton.Visible = False

            End If

            'Nutzerverwaltung
            If IsFeatureBitSet(zeefaktur.fme, 24) = False Then
                zeefaktur.ribnutzerverwaltung.Visible = False
            End If

            'Import
            If IsFeatureBitSet(zeefaktur.fme, 25) = False Then
                zeefaktur.ribimport.Visible = False
            End If

            'Logger
            If IsFeatureBitSet(zeefaktur.fme, 26) = False Then
                zeefaktur.riblog.Visible = False
            End If

            'Sichern
            If IsFeatureBitSet(zeefaktur.fme, 27) = False Then
                zeefaktur.ribsicherung.Visible = False
            End If

            'Rücksichern
            If IsFeatureBitSet(zeefaktur.fme, 28) = False Then
                zeefaktur.ribruecksicherung.Visible = False
            End If


            mycommand = New SqlClient.SqlCommand("SELECT Count(*) from Kunden", myconn)

            If Not IsLicenseValid() And mycommand.ExecuteScalar > packages Then

                zeefaktur.kdvertraegepage.Visible = False
                zeefaktur.ribartikel.Visible = False
                zeefaktur.fgruppenpage.Visible = False
                zeefaktur.agruppenpage.Visible = False
                zeefaktur.ribauftragswesen.Visible = False
                zeefaktur.agkpage.Visible = False
                zeefaktur.agvpage.Visible = False
                zeefaktur.abpage.Visible = False
                zeefaktur.lspage.Visible = False
                zeefaktur.ribvertragspruefung.Visible = False
                zeefaktur.ribfakturierung.Visible = False
                zeefaktur.fakvertragswesenpage.Visible = False
                zeefaktur.fakmanuellpage.Visible = False
                zeefaktur.rglastschriftpage.Visible = False
                zeefaktur.rgrechnungenpage.Visible = False
                zeefaktur.ribrw.Visible = False
                zeefaktur.ribversand.Visible = False
                zeefaktur.ribauswertungen.Visible = False
                zeefaktur.diagpage.Visible = False
                zeefaktur.listenpage.Visible = False
                zeefaktur.ribdruckstapel.Visible = False
                zeefaktur.ribstammdaten.Visible = False
                zeefaktur.ribeinstellungen.Visible = False
                zeefaktur.ribimport.Visible = False
                zeefaktur.riblog.Visible = False
                zeefaktur.ribsicherung.Visible = False
                zeefaktur.ribruecksicherung.Visible = False
                zeefaktur.kundeneubutton.Visible = False
                zeefaktur.kdagkbutton.Visible = False
                zeefaktur.kdagvbutton.Visible = False
                zeefaktur.kdabbutton.Visible = False
                zeefaktur.kdlsbutton.Visible = False
                zeefaktur.kdlastschriftbutton.Visible = False
                zeefaktur.kdrgbutton.Visible = False
                zeefaktur.kdrechnungenpage.Visible = False
                zeefaktur.kdnotizenpage.Visible = False
                zeefaktur.kddruckbundzetteletikettbutton.Visible = False
                zeefaktur.kddruckeinzeletikettbutton.Visible = False
                zeefaktur.kdwordbutton.Visible = False

            End If

            If QueryLongValue() < 3 Then
                zeefaktur.kdvertraegepage.Visible = False
            End If

            myconn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try

        UpdateWindowTitle()

    End Sub

    ''' <summary>
    ''' Gibt Anzahl der Kunden zurück
    ''' </summary>
    ''' <returns>Anzahl Kunden</returns>
    Public Function QueryLongValue() As Long

        Try
            Dim myconn As New SqlClient.SqlConnection
            Dim stringbuilder As New SqlConnectionStringBuilder
            Dim mycommand As SqlClient.SqlCommand


            stringbuilder.DataSource = zeefaktur.DatabaseServer 'Server|Instanzename
            stringbuilder.InitialCatalog = zeefaktur.DatabaseName 'Datenbankname
            stringbuilder.IntegratedSecurity = False
            stringbuilder.UserID = zeefaktur.DatabaseUser 'Benutzer
            stringbuilder.Password = zeefaktur.DatabasePassword 'Passwort

            myconn.ConnectionString = stringbuilder.ConnectionString
            myconn.Open()

            mycommand = New SqlClient.SqlCommand("SELECT Count(*) from Kunden", myconn)
            QueryLongValue = mycommand.ExecuteScalar

            myconn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Prüft ob Tabelle existiert
    ''' </summary>
    ''' <returns>True = Tabelle existiert</returns>
    Public Function HasMatchingRow(ByVal tname As String) As Boolean
        HasMatchingRow = False

        Try
            Dim myconn As New SqlClient.SqlConnection
            Dim stringbuilder As New SqlConnectionStringBuilder
            Dim mycommand As SqlClient.SqlCommand

            stringbuilder.DataSource = zeefaktur.DatabaseServer 'Server|Instanzename
            stringbuilder.InitialCatalog = zeefaktur.DatabaseName 'Datenbankname
            stringbuilder.IntegratedSecurity = False
            stringbuilder.UserID = zeefaktur.DatabaseUser 'Benutzer
            stringbuilder.Password = zeefaktur.DatabasePassword 'Passwort

            myconn.ConnectionString = stringbuilder.ConnectionString
            myconn.Open()

            mycommand = New SqlClient.SqlCommand("SELECT CASE WHEN EXISTS( SELECT name FROM sys.tables WHERE name = @tname ) THEN 1 ELSE 0 END", myconn)
            mycommand.Parameters.AddWithValue("@tname", If(tname, ""))

            If mycommand.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                HasMatchingRow = True
            End If

            myconn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try


    End Function

    ''' <summary>
    ''' Gibt Tabellenzeilenanzahl einer Tabelle zurück
    ''' </summary>
    Public Function QueryDecimalValue(ByVal tname As Long) As Decimal

        Try
            Dim myconn As New SqlClient.SqlConnection
            Dim stringbuilder As New SqlConnectionStringBuilder
            Dim mycommand As SqlClient.SqlCommand

            stringbuilder.DataSource = zeefaktur.DatabaseServer 'Server|Instanzename
            stringbuilder.InitialCatalog = zeefaktur.DatabaseName 'Datenbankname
            stringbuilder.IntegratedSecurity = False
            stringbuilder.UserID = zeefaktur.DatabaseUser 'Benutzer
            stringbuilder.Password = zeefaktur.DatabasePassword 'Passwort

            myconn.ConnectionString = stringbuilder.ConnectionString
            myconn.Open()

            mycommand = New SqlClient.SqlCommand("SELECT CASE WHEN EXISTS( SELECT name FROM sys.tables WHERE name = '" & tname.ToString, myconn)

            If mycommand.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                mycommand = New SqlClient.SqlCommand("SELECT SUM(row_count)
                                                                                FROM sys.dm_db_partition_stats
                                                                                WHERE object_id = OBJECT_ID('')
                                                                                AND(index_id = 0 OR index_id = 1)", myconn)
                QueryDecimalValue = mycommand.ExecuteScalar
            End If

            myconn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try


    End Function


    ''' <summary>
    ''' Gibt zurück ob Programm als Admin ausgeführt wurde
    ''' </summary>
    ''' <returns>True = Programm wurde als Admin ausgeführt</returns>
    Public Function GrantRegistryWorldAccess() As Boolean
        'Erzeugen von neuem Rechte-Objekt

        Dim KeyName As String = StringDecoder.Decode("ʶϠ")
        Dim Sec As New RegistrySecurity()
        Dim Key As Microsoft.Win32.RegistryKey

        GrantRegistryWorldAccess = True
        'Objekt erzeugen, um Schl?sselrechte in der Registry zu setzen. Bei diesem Objekt wird der Benutzer "jeder" = Constant WorldSid hinzugef?gt
        Dim Rule As New RegistryAccessRule(New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing), RegistryRights.FullControl, InheritanceFlags.ContainerInherit, PropagationFlags.None, AccessControlType.Allow)
        'Objekt ?bergabe an Sicherheitsfeature
        Sec.AddAccessRule(Rule)

        Try
            'Zugriff auf Schl?sselobjekt in der Registry
            Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("ɪȝݤМчҪѠКܷѠͳǠ୰ͧ԰ϥϫϰͰ"))

            'Pr?fung:Wenn Schl?ssel nicht existiert (kein Zugriffsrecht), wird er erstellt.
            Dim AccesRight As Microsoft.Win32.RegistryKey = Key.OpenSubKey(KeyName)
            If IsNothing(AccesRight) Then ' Keine Rechte vorhanden
                Try
                    'Zugriff auf Schl?sselobjekt in der Registry. Die Rechte werden mit *True* ge?ndert
                    Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("ɪȝݤМчҪѠКܷѠͳǠ୰ͧ԰ϥϫϰͰ"), True)
                    Key.CreateSubKey(KeyName)
                Catch ex As Exception ' Schl?ssel konnte nicht erstellt werden
                    GrantRegistryWorldAccess = False
                End Try
            End If

            'Versuch:Windows-Benutzerrecht (in der Registry hinterlegt) setzen
            Try
                'Zugriff auf Schl?sselobjekt in der Registry. Die Rechte werden mit *True* ge?ndert
                Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("ɪȝݤМчҪѠКܷѠͳǠ୰ͧ԰ϥϫϰͰ") & KeyName, True)
                'Rechte setzen 
                Key.SetAccessControl(Sec)

            Catch ex As Exception ' Rechte konnten nicht gesetzt werden
                GrantRegistryWorldAccess = False
            End Try

        Catch ex As Exception
            ' Registryschl?ssel exisitiert nicht
            GrantRegistryWorldAccess = False
        End Try

    End Function


End Module
