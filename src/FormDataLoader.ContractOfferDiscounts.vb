Imports System.Data.SqlClient ' Benötigt um auf SQL zugreifen zu können
Imports System.Data           ' Benötigt für ConnectionState.Open 

Partial Module FormDataLoader


    ''' <summary>
    ''' Kundendaten anzeigen und Artikelrabatt überprüfen
    ''' </summary>
    Public Sub LoadCustomerDetails2(ByVal artikel As String)

        ' Rabattsätze
        Dim ZwischensummeRabattSatz As Decimal = 0

        Try
            ZwischensummeRabattSatz = 0

            Dim SqlCon As New SqlConnection
            Dim SqlConBld As New SqlConnectionStringBuilder

            ' Verbindungsaufbau und öffnen
            SqlConBld.DataSource = ContractForm.ServerName
            SqlConBld.InitialCatalog = ContractForm.DatabaseName
            SqlConBld.IntegratedSecurity = False
            SqlConBld.UserID = ContractForm.UserName
            SqlConBld.Password = ContractForm.Password
            SqlCon.ConnectionString = SqlConBld.ConnectionString
            SqlCon.Open()

            ' Artikel suchen und anzeigen:
            Dim SqlCommand As New SqlCommand("SELECT * FROM Artikelliste WHERE Bezeichnung = '" & Replace(artikel, "'", "''") & StringDecoder.Decode("&"), SqlCon)
            Dim SqlReader As SqlDataReader

            ' Fills the same five header labels that LoadInvoice2 fills from its first query; with
            ' several matching rows the last one wins, and with none the labels keep their old
            ' text.
            SqlReader = SqlCommand.ExecuteReader
            Do While SqlReader.Read
                ' Kundentext oder Kundenzeile anzeigen
                ContractForm.agvkundennummerlab.Text = SqlReader("Bezeichnung")
                ContractForm.agvnamelab.Text = SqlReader("Kundennummer")
                ContractForm.FirstNameLabel.Text = SqlReader("Nachname")
                ContractForm.agvanschriftlab.Text = SqlReader("Vorname")
                ContractForm.agvortlab.Text = SqlReader("Anschrift") + "," + SqlReader("Postleitzahl") + "!" + SqlReader("Ort")
            Loop

            'Close SR
            SqlReader.Close()


            'artikelrabattsatz

            'Artikel suchen und anzeigen:
            Dim SqlCommandA As New SqlCommand("SELECT * FROM Artikelliste WHERE Bezeichnung = '" & Replace(artikel, "'", "''") & StringDecoder.Decode("&"), SqlCon)

            ' ExecuteScalar returns the first column of the first matching row; only when that
            ' text equals Artikel is a rate looked up, and otherwise the rate stays zero.
            If SqlCommandA.ExecuteScalar() = "Artikel" Then
                ' The rate comes from chaining ExecuteScalarLong and QueryDecimalValue on the item
                ' selected in the article combo, not on the artikel parameter, so the result
                ' depends on the combo's current selection.
                ZwischensummeRabattSatz = QueryDecimalValue(ExecuteScalarLong(ContractForm.agvartikelcombo.SelectedItem))
            Else
                ZwischensummeRabattSatz = 0
            End If

            ' Prozentsatz anzeigen

            ContractForm.agvarabatttb.Text = FormatFixedLengthCode(ZwischensummeRabattSatz.ToString, 3, 2)

            ' CalculateInvoice runs with the new rate already in the text box and before the
            ' connection is closed.
            CalculateInvoice()

            ' Wenn die Verbindung geöffnet ist diese zumachen ''
            If SqlCon.State <> ConnectionState.Closed Then
                SqlCon.Close()
            End If

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' beim Monatswechsel wird die Laufzeitdauer an die Mindestlaufzeit angepasst
    ''' </summary>
    Public Sub UpdateContractDuration()
        ' IsCompressed stays True while the duration combo may be changed below and is cleared
        ' before any recalculation.
        ContractForm.IsCompressed = True

        ' Daten holen
        Dim gesamtLaufzeit As Long = 0
        Dim dauerNachher As Long = 0

        ' The array has indexes 0 to 12; index 0 is never used, so month m lives at index m.
        Dim boxGeradeMonat(12) As Boolean

        ' There is no Try in this method, so a begin-month item that CInt cannot convert raises
        ' its exception to the caller.
        Dim beginnMonat As Long = CInt(ContractForm.agvbeginnmonatcombo.SelectedItem)

        'reset aller boxen
        For i As Long = 1 To 12 Step 1
            boxGeradeMonat(i) = False
        Next

        If ContractForm.RowCheckBox01.Checked Then boxGeradeMonat(1) = True
        If ContractForm.RowCheckBox02.Checked Then boxGeradeMonat(2) = True
        If ContractForm.RowCheckBox03.Checked Then boxGeradeMonat(3) = True
        If ContractForm.RowCheckBox04.Checked Then boxGeradeMonat(4) = True
        If ContractForm.RowCheckBox05.Checked Then boxGeradeMonat(5) = True
        If ContractForm.RowCheckBox06.Checked Then boxGeradeMonat(6) = True
        If ContractForm.RowCheckBox07.Checked Then boxGeradeMonat(7) = True
        If ContractForm.RowCheckBox08.Checked Then boxGeradeMonat(8) = True
        If ContractForm.RowCheckBox09.Checked Then boxGeradeMonat(9) = True
        If ContractForm.RowCheckBox10.Checked Then boxGeradeMonat(10) = True
        If ContractForm.RowCheckBox11.Checked Then boxGeradeMonat(11) = True
        If ContractForm.RowCheckBox12.Checked Then boxGeradeMonat(12) = True

        ' dauer nacher und vorher bis Monat gehen und addiren

        For i As Long = beginnMonat To 12 Step 1
            dauerNachher = dauerNachher + 1
            If boxGeradeMonat(i) = True Then gesamtLaufzeit = dauerNachher
        Next

        For v As Long = 1 To beginnMonat - 1 Step 1
            dauerNachher = dauerNachher + 1
            If boxGeradeMonat(v) = True Then gesamtLaufzeit = dauerNachher
        Next

        'anpassung des autterm = mindestlaufzeit
        If ContractForm.TermDurationComboBox.SelectedIndex < gesamtLaufzeit - 1 Then
            ContractForm.TermDurationComboBox.SelectedIndex = gesamtLaufzeit - 1
        End If

        ContractForm.IsCompressed = False

        ' During LoadInvoice2 AutoRefresh is False, so no recalculation happens here then.
        If ContractForm.AutoRefresh = True Then
            CalculateInvoice()
        End If
    End Sub

    ''' <summary>
    ''' Jahresrabatt überprüfen in Abhängigkeit von der Laufzeitdauer
    ''' </summary>
    Public Sub UpdateDiscount()
        Dim SqlCommand As SqlCommand
        Dim SqlCon As SqlConnection
        Dim SqlConBld As SqlConnectionStringBuilder

        ' The whole check is skipped while AutoRefresh is False, as it is during LoadInvoice2.
        If ContractForm.AutoRefresh = True Then
            Try 'Fehlerabfang starten

                'Rabattsätze 
                Dim rs As String = ""

                Dim APEINMAL As Boolean = False

                SqlCon = New SqlConnection ' Neue SQL-Connection auf machen
                SqlConBld = New SqlConnectionStringBuilder

                ' Verbindungsaufbau und öffnen
                SqlConBld.DataSource = ContractForm.ServerName
                SqlConBld.InitialCatalog = ContractForm.DatabaseName
                SqlConBld.IntegratedSecurity = False
                SqlConBld.UserID = ContractForm.UserName
                SqlConBld.Password = ContractForm.Password
                SqlCon.ConnectionString = SqlConBld.ConnectionString
                SqlCon.Open()

                ' Artikel suchen und anzeigen:
                Dim artikel As String = ContractForm.agvartikelcombo.SelectedItem.ToString

                SqlCommand = New SqlCommand("SELECT * FROM Artikelliste WHERE Bezeichnung = '" & Replace(artikel, "'", "''") & StringDecoder.Decode("&"), SqlCon)

                ' Vorprüfen ist dies ein normaer Rabattsatz
                If SqlCommand.ExecuteScalar() = "Artikel" Then

                    ' aufzählen der Monate  die es betrift

                    Dim strahljahr As Long = 0

                    ' Counts the checked month boxes; only the count matters, not which months
                    ' they are.
                    If ContractForm.RowCheckBox01.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox02.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox03.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox04.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox05.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox06.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox07.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox08.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox09.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox10.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox11.Checked Then strahljahr += 1
                    If ContractForm.RowCheckBox12.Checked Then strahljahr += 1


                    ' The count picks the discount column: 2 or 3 months give Halbjahresrabatt, 4
                    ' or 5 give Trimesterrabatt, 6 to 11 give Jahresrabatt and all 12 give
                    ' Jahresrabatt15. With 0 or 1 month rs stays empty, and the guard below sets
                    ' the discount to zero without a query; for example, 7 checked months select
                    ' Jahresrabatt.
                    If strahljahr = 2 Or strahljahr = 3 Then rs = "Halbjahresrabatt"
                    If strahljahr = 4 Or strahljahr = 5 Then rs = "Trimesterrabatt"
                    If strahljahr > 5 And strahljahr < 12 Then rs = "Jahresrabatt"
                    If strahljahr = 12 Then rs = "Jahresrabatt15"

                    'mittlerermonatsrabatt
                    Dim mmra As Decimal = 0

                    If strahljahr > 1 Then


                        SqlCommand = New SqlCommand("SELECT " & rs & " FROM Artikelliste WHERE Bezeichnung = ''&", SqlCon)


                        mmra = SqlCommand.ExecuteScalar()
                    Else
                        mmra = 0

                    End If

                    ' The box is rewritten and the invoice recalculated only when the value
                    ' changed, so unchanged discounts cause no recalculation; text that CDec
                    ' cannot read raises an exception that the Catch reports.
                    If CDec(ContractForm.DiscountTextBox.Text) <> mmra Then

                        ContractForm.DiscountTextBox.Text = FormatFixedLengthCode(mmra, 5, 2)
                        CalculateInvoice()

                    End If

                End If

                ' Wenn die Verbindung geöffnet ist diese zumachen ''
                SqlCon.Close()

            Catch ex As Exception
                ReportError(ex)
            End Try

        End If
    End Sub

End Module
