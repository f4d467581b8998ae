Imports System.Data.SqlClient
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles SecondaryButton.Click. Reads settings from kundentabelle and works out the run of
    ''' months starting from the current one. It builds one SQL statement from those values, runs
    ''' it, and then selects the row with the highest projektnummer in ContractGrid.
    ''' </summary>
    Private Sub CreateVouchers(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondaryButton.Click

        FormDataLoader.ResetSearchBox()
        ' The label text goes to ExecuteLongQuery, and the Long it returns becomes auftragsnummer
        ' in the generated statement.
        Dim Kundennummer As Long = FormDataLoader.ExecuteLongQuery(KryptonLabel34.Text)

        ' The panel switch happens before any database work, so it stays in place even when the
        ' Try block below fails.
        kundenpanel.Visible = False
        auftragswesenpanel.Visible = True

        verlagspanel.ValuesSecondary.Heading = ""
        FormDataLoader.LoadFormDefaults()

        ' agvpage is made the selected page of KryptonNavigator9 only when it is visible; a hidden
        ' page is not selected.
        If Not agvpage.Visible = False Then
            KryptonNavigator9.SelectedPage = agvpage
        End If

        Try

            ' The connection uses the shared ServerName, DatabaseName, UserName and Password with
            ' SQL authentication, the same pattern every handler in this class repeats.
            Dim verbindung1a As New SqlConnection

            'Verbindungsstring
            Dim verbindung2 As New SqlConnectionStringBuilder
            verbindung2.DataSource = ServerName 'am Computer
            verbindung2.InitialCatalog = DatabaseName 'Datenbank wählen
            verbindung2.IntegratedSecurity = False
            verbindung2.UserID = UserName 'Login
            verbindung2.Password = Password 'Login
            verbindung1a.ConnectionString = verbindung2.ConnectionString
            verbindung1a.Open()

            Dim nachname As String = ""
            Dim zuschus As String = ""
            Dim auftragsnummer As Long = Kundennummer

            Dim kundenrabatt As Decimal
            Dim lastmonat As Integer
            Dim referenznummer As Long

            Dim sprache As Boolean '(dt - false, engl - true)
            Dim abrechnungsmenge As Integer
            Dim liefervoraus As Integer
            Dim zuschussbetrag As Decimal
            Dim bearbeiter As Integer
            Dim maenlich As Boolean
            Dim staerkeHoch As Boolean
            Dim rechnungsmenge As Integer

            Dim befehl1 As New SqlCommand("SELECT deutsch, zuschusstext, zuschussbetrag, titel, abrechnungsmenge, liefervoraus, lastmonat, bestellbetrag, maenlich, sprache, bearbeiterstufe, stärke FROM kundentabelle WHERE bezahlt>89", verbindung1a)

            ' Every row read overwrites the same locals, so later code uses the values of the last
            ' row. With no rows the locals keep their initial values.
            Dim leser1 As SqlDataReader = befehl1.ExecuteReader()
            While leser1.Read

                ' Some columns are read by names passed through StringDecoder.Decode. Asking the
                ' reader for a name the SELECT does not return throws, and the Catch then reports
                ' it.
                kundenrabatt = leser1.Item(StringDecoder.Decode("uŶɦͫѲ"))
                nachname = leser1.Item(StringDecoder.Decode("jŢɯͤ"))
                zuschus = leser1.Item("zuschusstext")
                lastmonat = leser1.Item("lastmonat")
                referenznummer = leser1.Item(StringDecoder.Decode("kť"))

                ' sprache becomes True only when the deutsch column equals the decoded comparison
                ' value; any other value gives False.
                If leser1.Item("deutsch") = StringDecoder.Decode("Pűɷͤ") Then
                    sprache = True
                Else : sprache = False
                End If

                abrechnungsmenge = leser1.Item("abrechnungsmenge")
                liefervoraus = leser1.Item("liefervoraus")
                zuschussbetrag = leser1.Item("zuschussbetrag")
                bearbeiter = leser1.Item("bearbeiterstufe")

                ' stärke 1, 2 and 3 set (maenlich, staerkeHoch) to (False, False), (True, False)
                ' and (True, True). Any other value leaves both flags as the previous row or their
                ' defaults left them.
                Select Case leser1.Item("stärke")
                    Case 1
                        maenlich = False
                        staerkeHoch = False
                    Case 2
                        maenlich = True
                        staerkeHoch = False
                    Case 3
                        maenlich = True
                        staerkeHoch = True
                End Select
                ' rechnungsmenge is the number of consecutive months the loop below marks.
                rechnungsmenge = leser1.Item(StringDecoder.Decode("aťɶͧѳ"))
            End While
            leser1.Close()


            Dim januarliste As Boolean = False
            Dim februarliste As Boolean = False
            Dim maerzliste As Boolean = False
            Dim aprilliste As Boolean = False
            Dim mailiste As Boolean = False
            Dim juniliste As Boolean = False
            Dim juliliste As Boolean = False
            Dim augustliste As Boolean = False
            Dim septemberliste As Boolean = False
            Dim oktoberliste As Boolean = False
            Dim novemberliste As Boolean = False
            Dim dezemberliste As Boolean = False
            ' The window always starts at the month and year of the click, taken from the local
            ' clock.
            Dim startmonat As Long = Date.Now.Month
            Dim startjahr As Long = Date.Now.Year
            Dim abrechnungsjahr As Long = startjahr
            Dim startmonatint As Long = startmonat
            ' Marks rechnungsmenge consecutive months from the current one, wrapping from 12 to 1
            ' and adding one to abrechnungsjahr at the wrap. The pointer only advances between
            ' iterations, so it ends on the last marked month. Example: month 11 with
            ' rechnungsmenge 3 marks November, December and January, leaving startmonatint 1 and
            ' abrechnungsjahr startjahr + 1. With 12 or more every flag is set. With 0 or less
            ' nothing is marked and the end month equals the start month.
            For i1 As Long = 1 To rechnungsmenge
                If startmonatint = 1 Then
                    januarliste = True
                End If
                If startmonatint = 2 Then
                    februarliste = True
                End If
                If startmonatint = 3 Then
                    maerzliste = True
                End If
                If startmonatint = 4 Then
                    aprilliste = True
                End If
                If startmonatint = 5 Then
                    mailiste = True
                End If
                If startmonatint = 6 Then
                    juniliste = True
                End If
                If startmonatint = 7 Then
                    juliliste = True
                End If
                If startmonatint = 8 Then
                    augustliste = True
                End If
                If startmonatint = 9 Then
                    septemberliste = True
                End If
                If startmonatint = 10 Then
                    oktoberliste = True
                End If
                If startmonatint = 11 Then
                    novemberliste = True
                End If
                If startmonatint = 12 Then
                    dezemberliste = True
                End If
                If i1 < rechnungsmenge Then
                    startmonatint = startmonatint + 1
                    If startmonatint = 13 Then
                        startmonatint = 1
                        abrechnungsjahr = abrechnungsjahr + 1
                    End If
                End If
            Next
            ' lastmonatint is the month where the loop stopped, the end of the window, not the
            ' lastmonat column read earlier.
            Dim lastmonatint = startmonatint

            ' The statement is built by plain concatenation in a fixed order: kundenrabatt, the
            ' maenlich and staerkeHoch fragments, zuschussbetrag with the month/year window,
            ' nachname and zuschus, language, twelve month fragments, then bearbeiter, today's
            ' date, auftragsnummer and the remaining numbers. Reordering the pieces changes which
            ' value lands where.
            Dim zusatz As String
            zusatz = ""
            zusatz = zusatz & ""
            zusatz = zusatz & ""
            zusatz = zusatz & ""
            ' Decimal.ToString follows the current culture's decimal separator before
            ' ReplaceDashesWithSlash processes it.
            zusatz = zusatz & FormDataLoader.ReplaceDashesWithSlash(kundenrabatt.ToString) & StringDecoder.Decode("/ĳȭ")
            If maenlich = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If
            If staerkeHoch = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            zusatz = zusatz & FormDataLoader.ReplaceDashesWithSlash(zuschussbetrag.ToString) & "" & startmonat.ToString & StringDecoder.Decode("-") & lastmonatint.ToString & StringDecoder.Decode("-") & startjahr.ToString & StringDecoder.Decode("-") & abrechnungsjahr.ToString & StringDecoder.Decode("-")

            zusatz = zusatz & "" & nachname & StringDecoder.Decode("$ĮȦ") & zuschus & ""

            ' Each Boolean picks one of two fixed fragments, so every flag appends exactly one
            ' piece whichever way it is set.
            If sprache = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            ' The twelve month fragments follow January to December, matching the flags the loop
            ' set.
            If januarliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If februarliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If maerzliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If aprilliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If mailiste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If juniliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If juliliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If augustliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If septemberliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If oktoberliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If novemberliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            If dezemberliste = True Then
                zusatz = zusatz & ""
            Else : zusatz = zusatz & ""
            End If

            ' Substring(0, 10) keeps the first ten characters of the culture-formatted date. An
            ' output shorter than ten characters throws and ends in the Catch.
            zusatz = zusatz & bearbeiter.ToString & StringDecoder.Decode(".Ħ") & Date.Now.Date.ToString.Substring(0, 10) & "" & auftragsnummer.ToString & StringDecoder.Decode("-")

            zusatz = zusatz & referenznummer.ToString & StringDecoder.Decode("-") & lastmonat.ToString & StringDecoder.Decode("-") & abrechnungsmenge.ToString & StringDecoder.Decode("-") & liefervoraus.ToString & StringDecoder.Decode("(")

            befehl1 = New SqlCommand(zusatz, verbindung1a)
            ' ExecuteNonQuery returns the affected row count; storing it in zusatz only converts
            ' it, and nothing reads it afterwards.
            zusatz = befehl1.ExecuteNonQuery()
            ' The newest project is taken to be the one with the highest projektnummer. On an
            ' empty table ExecuteScalar returns DBNull, the Long conversion fails, and ReportError
            ' handles it.
            befehl1 = New SqlCommand("SELECT MAX(projektnummer) FROM projektdaten", verbindung1a)
            Dim FCurrentIDA As Long = befehl1.ExecuteScalar
            ' The grid is refilled first so the new row exists before each row's first cell is
            ' compared with FCurrentIDA.
            FormDataLoader.FillContractGrid()
            For Each zeile1a As DataGridViewRow In ContractGrid.Rows
                If CLng(zeile1a.Cells(0).Value) = FCurrentIDA Then
                    zeile1a.Selected = True
                Else : zeile1a.Selected = False
                End If
            Next

            agvspeichernbutton.Visible = False

            KryptonNavigator19.SelectedPage = KryptonPage64
            verbindung1a.Close()
        Catch ex As Exception
            ' Failures from the connection, the queries, the conversions or the grid loop all end
            ' here.
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Handles kdagkbutton.Click. Uses the same panel switch as CreateVouchers, but the statement
    ''' is built only from today's date and auftragsnummer, and the result is selected in agkgrid.
    ''' </summary>
    Private Sub CreateCustomerQuote(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kdagkbutton.Click


        FormDataLoader.ResetSearchBox()

        Dim Kundennummer As Long = FormDataLoader.ExecuteLongQuery(KryptonLabel34.Text)

        kundenpanel.Visible = False
        auftragswesenpanel.Visible = True

        verlagspanel.ValuesSecondary.Heading = ""
        FormDataLoader.LoadFormDefaults()

        ' agkpage is selected in KryptonNavigator9 only when it is visible.
        If Not agkpage.Visible = False Then
            KryptonNavigator9.SelectedPage = agkpage
        End If

        Try

            Dim verbindung1a As New SqlConnection

            'Verbindungsstring
            Dim verbindung2 As New SqlConnectionStringBuilder
            verbindung2.DataSource = ServerName 'am Computer
            verbindung2.InitialCatalog = DatabaseName 'Datenbank wählen
            verbindung2.IntegratedSecurity = False
            verbindung2.UserID = UserName 'Login
            verbindung2.Password = Password 'Login
            verbindung1a.ConnectionString = verbindung2.ConnectionString
            verbindung1a.Open()

            Dim auftragsnummer As Long = Kundennummer

            ' The command joins the first ten characters of the current date string and
            ' auftragsnummer with fixed fragments. A date string shorter than ten characters makes
            ' Substring throw into the Catch.
            Dim befehlA As New SqlCommand("" & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ") & auftragsnummer.ToString & "", verbindung1a)
            Dim texta As String = befehlA.ExecuteNonQuery()
            ' As in CreateVouchers, the highest projektnummer identifies the row just written.
            befehlA = New SqlCommand("SELECT MAX(projektnummer) FROM projektdaten", verbindung1a)
            Dim FCurrentIDA As Long = befehlA.ExecuteScalar
            ' LoadInvoices refills agkgrid before the loop, so the new row can be found by its
            ' first cell.
            FormDataLoader.LoadInvoices()
            For Each zeile1a As DataGridViewRow In agkgrid.Rows
                If CLng(zeile1a.Cells(0).Value) = FCurrentIDA Then
                    zeile1a.Selected = True
                Else : zeile1a.Selected = False
                End If
            Next

            agkspeichernbutton.Visible = False

            ' Ends on KryptonPage60 of KryptonNavigator18.
            KryptonNavigator18.SelectedPage = KryptonPage60
            verbindung1a.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Handles kdabbutton.Click. Runs the same date-and-number statement as CreateCustomerQuote,
    ''' then refills auftragsgrid with LoadOrderGrid and selects the row with the highest
    ''' projektnummer.
    ''' </summary>
    Private Sub CreateOrders(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kdabbutton.Click


        FormDataLoader.ResetSearchBox()

        Dim Kundennummer As Long = FormDataLoader.ExecuteLongQuery(KryptonLabel34.Text)

        kundenpanel.Visible = False
        auftragswesenpanel.Visible = True

        verlagspanel.ValuesSecondary.Heading = ""
        FormDataLoader.LoadFormDefaults()

        ' abpage becomes the selected page of KryptonNavigator9 only when it is visible.
        If Not abpage.Visible = False Then
            KryptonNavigator9.SelectedPage = abpage
        End If

        Try

            Dim verbindung1a As New SqlConnection

            'Verbindungsstring
            Dim verbindung2 As New SqlConnectionStringBuilder
            verbindung2.DataSource = ServerName 'am Computer
            verbindung2.InitialCatalog = DatabaseName 'Datenbank wählen
            verbindung2.IntegratedSecurity = False
            verbindung2.UserID = UserName 'Login
            verbindung2.Password = Password 'Login
            verbindung1a.ConnectionString = verbindung2.ConnectionString
            verbindung1a.Open()

            Dim auftragsnummer As Long = Kundennummer

            ' Same command text as CreateCustomerQuote; the two handlers differ only in the grid,
            ' page and save button they touch afterwards.
            Dim befehlA As New SqlCommand("" & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ") & auftragsnummer.ToString & "", verbindung1a)
            Dim texta As String = befehlA.ExecuteNonQuery()
            befehlA = New SqlCommand("SELECT MAX(projektnummer) FROM projektdaten", verbindung1a)
            Dim FCurrentIDA As Long = befehlA.ExecuteScalar
            FormDataLoader.LoadOrderGrid()
            ' Rows whose first cell differs from FCurrentIDA are deselected, so only matching rows
            ' remain selected.
            For Each zeile1a As DataGridViewRow In auftragsgrid.Rows
                If CLng(zeile1a.Cells(0).Value) = FCurrentIDA Then
                    zeile1a.Selected = True
                Else : zeile1a.Selected = False
                End If
            Next

            auftragspeichernbutton.Visible = False

            ' Ends on KryptonPage56 of KryptonNavigator16.
            KryptonNavigator16.SelectedPage = KryptonPage56
            verbindung1a.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub


End Class
