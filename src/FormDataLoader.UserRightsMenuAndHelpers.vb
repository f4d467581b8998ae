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

    ''' <summary>
    ''' Decides which ribbons, pages and buttons of ContractForm are shown. Everything is first made
    ''' visible so that hiding from an earlier call is undone. Each control is then hidden when
    ''' IsFeatureBitSet returns False for its bit of BatchId. After that, a customer-count check can
    ''' hide most of the form. Since every later step only sets Visible to False, a control stays
    ''' hidden if any applicable bit or check hides it.
    ''' </summary>
    Public Sub ConfigureMainForm()

        Try
            Dim myconn As New SqlClient.SqlConnection
            Dim stringbuilder As New SqlConnectionStringBuilder
            Dim mycommand As SqlClient.SqlCommand
            Dim packages As Long
            ' packages is the customer-count limit that the IsLicenseValid check below compares
            ' against.
            packages = 50


            stringbuilder.DataSource = ContractForm.ServerName 'Server|Instanzename
            stringbuilder.InitialCatalog = ContractForm.DatabaseName 'Datenbankname
            stringbuilder.IntegratedSecurity = False
            stringbuilder.UserID = ContractForm.UserName 'Benutzer
            stringbuilder.Password = ContractForm.Password 'Passwort
            myconn.ConnectionString = stringbuilder.ConnectionString
            myconn.Open()

            ' This list must include every control the checks below can hide. A newly checked
            ' control missing here would stay hidden after a later call with more rights.
            ContractForm.ribkunden.Visible = True
            ContractForm.kdstammdatenpage.Visible = True
            ContractForm.kdvertraegepage.Visible = True
            ContractForm.ribartikel.Visible = True

            ContractForm.fgruppenpage.Visible = True
            ContractForm.agruppenpage.Visible = True
            ContractForm.ribauftragswesen.Visible = True
            ContractForm.agkpage.Visible = True
            ContractForm.agvpage.Visible = True
            ContractForm.abpage.Visible = True
            ContractForm.lspage.Visible = True
            ContractForm.ribvertragspruefung.Visible = True
            ContractForm.ribfakturierung.Visible = True
            ContractForm.fakvertragswesenpage.Visible = True
            ContractForm.fakmanuellpage.Visible = True
            ContractForm.ribrw.Visible = True
            ContractForm.rglastschriftpage.Visible = True
            ContractForm.rgrechnungenpage.Visible = True
            ContractForm.ribversand.Visible = True
            ContractForm.ribauswertungen.Visible = True
            ContractForm.diagpage.Visible = True
            ContractForm.listenpage.Visible = True

            ContractForm.ribdruckstapel.Visible = True
            ContractForm.ribstammdaten.Visible = True
            ContractForm.ribeinstellungen.Visible = True


            ContractForm.infoimportlicbutton.Visible = True
            ContractForm.ribnutzerverwaltung.Visible = True
            ContractForm.ribimport.Visible = True
            ContractForm.riblog.Visible = True
            ContractForm.ribsicherung.Visible = True
            ContractForm.ribruecksicherung.Visible = True

            ContractForm.kundeneubutton.Visible = True
            ContractForm.kundeloeschenbutton.Visible = True
            ContractForm.kdagkbutton.Visible = True
            ContractForm.SecondaryButton.Visible = True
            ContractForm.kdabbutton.Visible = True
            ContractForm.kdlsbutton.Visible = True
            ContractForm.kdlastschriftbutton.Visible = True
            ContractForm.kdrgbutton.Visible = True
            ContractForm.kdrechnungenpage.Visible = True
            ContractForm.kdnotizenpage.Visible = True
            ContractForm.kddruckbundzetteletikettbutton.Visible = True
            ContractForm.kddruckeinzeletikettbutton.Visible = True
            ContractForm.kdwordbutton.Visible = True

            'Kundendaten verwalten
            If IsFeatureBitSet(ContractForm.BatchId, 0) = False Then
                ContractForm.ribkunden.Visible = False
            End If

            If IsFeatureBitSet(ContractForm.BatchId, 1) = False Then
                ContractForm.kundeneubutton.Visible = False
                ContractForm.kundeloeschenbutton.Visible = False
                ContractForm.kdstammdatenpage.Visible = False
            End If

            If IsFeatureBitSet(ContractForm.BatchId, 2) = False Then
                ContractForm.kdvertraegepage.Visible = False

            End If


            'Kundenverträge verwalten
            If IsFeatureBitSet(ContractForm.BatchId, 3) = False Then
                ContractForm.ribartikel.Visible = False
            End If

            'Artikelverwaltung
            If IsFeatureBitSet(ContractForm.BatchId, 4) = False Then
                ContractForm.fgruppenpage.Visible = False
                ContractForm.agruppenpage.Visible = False
            End If

            'Auftragsgruppen und AB's verwalten
            If IsFeatureBitSet(ContractForm.BatchId, 5) = False Then
                ContractForm.kdagkbutton.Visible = False
                ContractForm.SecondaryButton.Visible = False
                ContractForm.kdabbutton.Visible = False
                ContractForm.kdlsbutton.Visible = False
                ContractForm.ribauftragswesen.Visible = False
            End If

            'Auftragsgruppenkopfdaten verwalten
            If IsFeatureBitSet(ContractForm.BatchId, 6) = False Then
                ContractForm.agkpage.Visible = False
                ContractForm.kdagkbutton.Visible = False
            End If
            'Auftragsgruppenverträge verwalten
            If IsFeatureBitSet(ContractForm.BatchId, 7) = False Then
                ContractForm.agvpage.Visible = False
                ContractForm.SecondaryButton.Visible = False
            End If

            'Auftragsbestäigungen verwalten()
            If IsFeatureBitSet(ContractForm.BatchId, 8) = False Then
                ContractForm.abpage.Visible = False
                ContractForm.kdabbutton.Visible = False

            End If

            'Lieferscheine verwalten()
            If IsFeatureBitSet(ContractForm.BatchId, 9) = False Then
                ContractForm.lspage.Visible = False
                ContractForm.kdlsbutton.Visible = False
            End If

            'Vertragsprüfung und Rechnungsworkflow
            If IsFeatureBitSet(ContractForm.BatchId, 10) = False Then
                ContractForm.ribvertragspruefung.Visible = False
            End If

            'Liste stornierte Rechnungen/Gutschriften
            If IsFeatureBitSet(ContractForm.BatchId, 11) = False Then
                ContractForm.kdlastschriftbutton.Visible = False
                ContractForm.kdrgbutton.Visible = False
                ContractForm.ribfakturierung.Visible = False
            End If
            'Auto-Rechnungen
            If IsFeatureBitSet(ContractForm.BatchId, 12) = False Then

                ContractForm.fakvertragswesenpage.Visible = False
            End If

            'Manuelle Rechnung
            If IsFeatureBitSet(ContractForm.BatchId, 13) = False Then
                ContractForm.fakmanuellpage.Visible = False
                ContractForm.kdrgbutton.Visible = False
            End If

            'Lastschriften erstellen
            If IsFeatureBitSet(ContractForm.BatchId, 14) = False Then
                ContractForm.rglastschriftpage.Visible = False
                ContractForm.kdlastschriftbutton.Visible = False
            End If

            'Rechnungen übersicht und Excel
            If IsFeatureBitSet(ContractForm.BatchId, 30) = False Then
                ContractForm.rgrechnungenpage.Visible = False

            End If

            'Rechnungsworkflow
            If IsFeatureBitSet(ContractForm.BatchId, 15) = False Then
                ContractForm.ribrw.Visible = False

            End If

            'Rechnungsversand
            If IsFeatureBitSet(ContractForm.BatchId, 16) = False Then
                ContractForm.ribversand.Visible = False

            End If

            'Auswertungen
            If IsFeatureBitSet(ContractForm.BatchId, 17) = False Then
                ContractForm.ribauswertungen.Visible = False
            End If

            'Diagramme
            If IsFeatureBitSet(ContractForm.BatchId, 18) = False Then
                ContractForm.diagpage.Visible = False
            End If

            'Listen
            If IsFeatureBitSet(ContractForm.BatchId, 19) = False Then
                ContractForm.listenpage.Visible = False
            End If

            'Druckupdate
            If IsFeatureBitSet(ContractForm.BatchId, 20) = False Then
                ContractForm.ribdruckstapel.Visible = False
            End If

            'Stammdaten
            If IsFeatureBitSet(ContractForm.BatchId, 21) = False Then
                ContractForm.ribstammdaten.Visible = False
            End If

            'Einstellungen
            If IsFeatureBitSet(ContractForm.BatchId, 22) = False Then
                ContractForm.ribeinstellungen.Visible = False
            End If

            'Infocenter
            If IsFeatureBitSet(ContractForm.BatchId, 23) = False Then
                ContractForm.infoimportlicbutton.Visible = False

            End If

            'Nutzerverwaltung
            If IsFeatureBitSet(ContractForm.BatchId, 24) = False Then
                ContractForm.ribnutzerverwaltung.Visible = False
            End If

            'Import
            If IsFeatureBitSet(ContractForm.BatchId, 25) = False Then
                ContractForm.ribimport.Visible = False
            End If

            'Logger
            If IsFeatureBitSet(ContractForm.BatchId, 26) = False Then
                ContractForm.riblog.Visible = False
            End If

            'Sichern
            If IsFeatureBitSet(ContractForm.BatchId, 27) = False Then
                ContractForm.ribsicherung.Visible = False
            End If

            'Rücksichern
            If IsFeatureBitSet(ContractForm.BatchId, 28) = False Then
                ContractForm.ribruecksicherung.Visible = False
            End If


            ' Counts the rows in Kunden for comparison with packages below.
            mycommand = New SqlClient.SqlCommand("SELECT Count(*) from Kunden", myconn)

            ' When IsLicenseValid is False and the count exceeds 50, nearly everything is hidden
            ' regardless of the bits, e.g. 51 customers hide it and 50 do not. ribkunden,
            ' kdstammdatenpage, kundeloeschenbutton, infoimportlicbutton and ribnutzerverwaltung
            ' are not in this list and keep the state the bits gave them. And evaluates both
            ' sides, so the count runs even when the license is valid; ExecuteScalar's Object is
            ' compared late-bound with the Long.
            If Not IsLicenseValid() And mycommand.ExecuteScalar > packages Then

                ContractForm.kdvertraegepage.Visible = False
                ContractForm.ribartikel.Visible = False
                ContractForm.fgruppenpage.Visible = False
                ContractForm.agruppenpage.Visible = False
                ContractForm.ribauftragswesen.Visible = False
                ContractForm.agkpage.Visible = False
                ContractForm.agvpage.Visible = False
                ContractForm.abpage.Visible = False
                ContractForm.lspage.Visible = False
                ContractForm.ribvertragspruefung.Visible = False
                ContractForm.ribfakturierung.Visible = False
                ContractForm.fakvertragswesenpage.Visible = False
                ContractForm.fakmanuellpage.Visible = False
                ContractForm.rglastschriftpage.Visible = False
                ContractForm.rgrechnungenpage.Visible = False
                ContractForm.ribrw.Visible = False
                ContractForm.ribversand.Visible = False
                ContractForm.ribauswertungen.Visible = False
                ContractForm.diagpage.Visible = False
                ContractForm.listenpage.Visible = False
                ContractForm.ribdruckstapel.Visible = False
                ContractForm.ribstammdaten.Visible = False
                ContractForm.ribeinstellungen.Visible = False
                ContractForm.ribimport.Visible = False
                ContractForm.riblog.Visible = False
                ContractForm.ribsicherung.Visible = False
                ContractForm.ribruecksicherung.Visible = False
                ContractForm.kundeneubutton.Visible = False
                ContractForm.kdagkbutton.Visible = False
                ContractForm.SecondaryButton.Visible = False
                ContractForm.kdabbutton.Visible = False
                ContractForm.kdlsbutton.Visible = False
                ContractForm.kdlastschriftbutton.Visible = False
                ContractForm.kdrgbutton.Visible = False
                ContractForm.kdrechnungenpage.Visible = False
                ContractForm.kdnotizenpage.Visible = False
                ContractForm.kddruckbundzetteletikettbutton.Visible = False
                ContractForm.kddruckeinzeletikettbutton.Visible = False
                ContractForm.kdwordbutton.Visible = False

            End If

            ' QueryLongValue opens its own connection and counts Kunden again. With fewer than 3
            ' rows, or 0 after an error, the contracts page is hidden.
            If QueryLongValue() < 3 Then
                ContractForm.kdvertraegepage.Visible = False
            End If

            myconn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try

        ' Runs after the Try, so the title is updated even when an error stopped the visibility
        ' setup part-way.
        UpdateWindowTitle()

    End Sub

    ''' <summary>
    ''' Gibt Anzahl der Kunden zurück
    ''' </summary>
    ''' <returns>Anzahl Kunden</returns>
    Public Function QueryLongValue() As Long

        ' The result keeps its default of 0 unless the scalar is assigned. An exception goes to
        ' ReportError and 0 is returned.
        Try
            Dim myconn As New SqlClient.SqlConnection
            Dim stringbuilder As New SqlConnectionStringBuilder
            Dim mycommand As SqlClient.SqlCommand


            stringbuilder.DataSource = ContractForm.ServerName 'Server|Instanzename
            stringbuilder.InitialCatalog = ContractForm.DatabaseName 'Datenbankname
            stringbuilder.IntegratedSecurity = False
            stringbuilder.UserID = ContractForm.UserName 'Benutzer
            stringbuilder.Password = ContractForm.Password 'Passwort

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
        ' Starts as False, so any failure in the Try, which is passed to ReportError, returns
        ' False.
        HasMatchingRow = False

        Try
            Dim myconn As New SqlClient.SqlConnection
            Dim stringbuilder As New SqlConnectionStringBuilder
            Dim mycommand As SqlClient.SqlCommand

            stringbuilder.DataSource = ContractForm.ServerName 'Server|Instanzename
            stringbuilder.InitialCatalog = ContractForm.DatabaseName 'Datenbankname
            stringbuilder.IntegratedSecurity = False
            stringbuilder.UserID = ContractForm.UserName 'Benutzer
            stringbuilder.Password = ContractForm.Password 'Passwort

            myconn.ConnectionString = stringbuilder.ConnectionString
            myconn.Open()

            ' The name is sent as a parameter; a Nothing name becomes an empty string through
            ' If(tname, ""), so it matches no table.
            mycommand = New SqlClient.SqlCommand("SELECT CASE WHEN EXISTS( SELECT name FROM sys.tables WHERE name = @tname ) THEN 1 ELSE 0 END", myconn)
            mycommand.Parameters.AddWithValue("@tname", If(tname, ""))

            ' The query yields 1 or 0, which CBool turns into a Boolean. That Boolean is compared
            ' with a decoded string constant, and HasMatchingRow becomes True only when the
            ' comparison holds.
            If CBool(mycommand.ExecuteScalar) = StringDecoder.Decode("Pűɷͤ") Then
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

        ' The numeric tname is used as text for the table name, e.g. 42 checks a table named 42.
        ' If the check does not pass or throws, the result stays 0.
        Try
            Dim myconn As New SqlClient.SqlConnection
            Dim stringbuilder As New SqlConnectionStringBuilder
            Dim mycommand As SqlClient.SqlCommand

            stringbuilder.DataSource = ContractForm.ServerName 'Server|Instanzename
            stringbuilder.InitialCatalog = ContractForm.DatabaseName 'Datenbankname
            stringbuilder.IntegratedSecurity = False
            stringbuilder.UserID = ContractForm.UserName 'Benutzer
            stringbuilder.Password = ContractForm.Password 'Passwort

            myconn.ConnectionString = stringbuilder.ConnectionString
            myconn.Open()

            mycommand = New SqlClient.SqlCommand("SELECT CASE WHEN EXISTS( SELECT name FROM sys.tables WHERE name = '" & tname.ToString & "' ) THEN 1 ELSE 0 END", myconn)

            If CBool(mycommand.ExecuteScalar) = StringDecoder.Decode("Pűɷͤ") Then
                ' Sums row_count only over partitions of the heap (index_id 0) or clustered index
                ' (index_id 1), so rows are not counted again for each nonclustered index.
                ' sys.dm_db_partition_stats supplies the counts from metadata without scanning the
                ' table.
                mycommand = New SqlClient.SqlCommand("SELECT SUM(row_count)
                                                                                FROM sys.dm_db_partition_stats
                                                                                WHERE object_id = OBJECT_ID('" & tname.ToString & "')
                                                                                AND(index_id = 0 OR index_id = 1)", myconn)
                ' ExecuteScalar returns an Object, which is converted to Decimal on assignment.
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
        ' Sec carries the one rule built below: read, write and delete on the key for the World
        ' SID (Everyone), with container inheritance so that subkeys receive it as well.
        Dim Sec As New RegistrySecurity()
        Dim Key As Microsoft.Win32.RegistryKey

        ' Starts as True, and any failing step sets it to False. Only a
        ' PlatformNotSupportedException while applying the rule leaves it True.
        GrantRegistryWorldAccess = True
        'Objekt erzeugen, um Schl?sselrechte in der Registry zu setzen. Bei diesem Objekt wird der Benutzer "jeder" = Constant WorldSid hinzugef?gt
        Dim Rule As New RegistryAccessRule(New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing), RegistryRights.ReadKey Or RegistryRights.WriteKey Or RegistryRights.Delete, InheritanceFlags.ContainerInherit, PropagationFlags.None, AccessControlType.Allow)
        'Objekt ?bergabe an Sicherheitsfeature
        Sec.AddAccessRule(Rule)

        ' CreateSubKey under LocalMachine needs write access to that part of the registry. If it
        ' throws, control goes to the outer Catch and returns False before any other step runs.
        Try
            'Zugriff auf Schl?sselobjekt in der Registry
            Key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(StringDecoder.Decode("ɪȝݤМчҪѠКܷѠͳǠ୰ͧ԰ϥϫϰͰ"))

            'Pr?fung:Wenn Schl?ssel nicht existiert (kein Zugriffsrecht), wird er erstellt.
            Dim AccesRight As Microsoft.Win32.RegistryKey = Key.OpenSubKey(KeyName)
            ' OpenSubKey returns Nothing when the named subkey is missing or cannot be opened;
            ' only then is it created through a writable handle on the parent.
            If IsNothing(AccesRight) Then ' Keine Rechte vorhanden
                Try
                    'Zugriff auf Schl?sselobjekt in der Registry. Die Rechte werden mit *True* ge?ndert
                    Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("ɪȝݤМчҪѠКܷѠͳǠ୰ͧ԰ϥϫϰͰ"), True)
                    ' A failure here sets the result to False, but execution still goes on to
                    ' apply the access rule.
                    Key.CreateSubKey(KeyName)
                Catch ex As Exception ' Schl?ssel konnte nicht erstellt werden
                    GrantRegistryWorldAccess = False
                End Try
            End If

            'Versuch:Windows-Benutzerrecht (in der Registry hinterlegt) setzen
            Try
                'Zugriff auf Schl?sselobjekt in der Registry. Die Rechte werden mit *True* ge?ndert
                Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringDecoder.Decode("ɪȝݤМчҪѠКܷѠͳǠ୰ͧ԰ϥϫϰͰ"), True).OpenSubKey(KeyName, True)
                'Rechte setzen 
                Key.SetAccessControl(Sec)

            Catch ex As PlatformNotSupportedException ' Mono's registry has no access rules
            Catch ex As Exception ' Rechte konnten nicht gesetzt werden
                GrantRegistryWorldAccess = False
            End Try

        Catch ex As Exception
            ' Registryschl?ssel exisitiert nicht
            GrantRegistryWorldAccess = False
        End Try

    End Function


End Module
