Imports ComponentFactory.Krypton.Toolkit
Imports System.Xml.XPath
Imports System.Drawing.Printing
Imports System.Security
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports ComponentFactory.Krypton.Navigator
Imports System.Drawing.Imaging
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a manual invoice header in rgmankopf for the customer behind PositionId, with dates
    ''' derived from allgdaten. It then reloads fakrgmangrid and selects the new row. The connection
    ''' is closed before the grid reload, and any error goes to ReportError.
    ''' </summary>
    Private Sub SaveAndSelectPosition(sender As Object, e As EventArgs) Handles KryptonButton84.Click '--------------------------------rechnungsgewinn'---------------------------------------------------------------
        Call FormDataLoader.ResetSearchBox()
        Try
            Dim con As SqlConnection
            Dim conString As SqlConnectionStringBuilder
            con = New SqlConnection
            conString = New SqlConnectionStringBuilder
            conString.DataSource = ServerName
            conString.InitialCatalog = DatabaseName
            conString.IntegratedSecurity = False
            conString.UserID = UserName
            conString.Password = Password
            con.ConnectionString = conString.ConnectionString
            con.Open()

            Dim kundenrabattprozent As String
            Dim kundenrabattzeit As Long
            Dim kundenrabattfernzeit As Date
            Dim kundenrabattfernzeit1 As Date
            Dim kundenrabattfernzeit2 As Date
            Dim kundenrabattfernzeit3 As Date
            Dim bonendung As Long
            Dim SqlCommand As SqlCommand
            ' ExecuteScalar returns the first column of the first row, so kundenrabattzeit is the
            ' first allgdaten row's zahlungsziel; it is written later as Zahlungstage.
            SqlCommand = New SqlCommand("SELECT zahlungsziel FROM allgdaten", con)
            kundenrabattzeit = SqlCommand.ExecuteScalar()
            SqlCommand = New SqlCommand("SELECT * FROM allgdaten", con)
            Dim readerkundenrabatt As SqlDataReader
            readerkundenrabatt = SqlCommand.ExecuteReader()
            ' Each allgdaten row overwrites the four dates, so the last row read wins, and all are
            ' counted from today. Lieferdatum adds lieferfrist, Zahlungsziel adds lieferfrist plus
            ' zahlungsziel, Skontodatum adds lieferfrist plus skontofrist, and Mahndatum adds
            ' zahlungsziel plus mahnfrist on top of lieferfrist. With numeric values 3, 14, 7 and
            ' 10 the offsets are +3, +17, +10 and +27 days.
            While readerkundenrabatt.Read = True
                kundenrabattfernzeit = Date.Now.Date.AddDays(readerkundenrabatt("lieferfrist") + readerkundenrabatt("zahlungsziel"))
                kundenrabattfernzeit1 = Date.Now.Date.AddDays(readerkundenrabatt("lieferfrist"))
                kundenrabattfernzeit2 = Date.Now.Date.AddDays(readerkundenrabatt("lieferfrist") + readerkundenrabatt("skontofrist"))
                kundenrabattfernzeit3 = Date.Now.Date.AddDays(readerkundenrabatt("lieferfrist") + readerkundenrabatt("zahlungsziel") + readerkundenrabatt("mahnfrist"))
            End While
            readerkundenrabatt.Close()
            ' bonendung is the customer number: the Long that ExecuteLongQuery returns for the
            ' text GetTextByNumber gives for PositionId. It fills Kundennummer and selects the
            ' Kunden row below.
            bonendung = FormDataLoader.ExecuteLongQuery(FormDataLoader.GetTextByNumber(PositionId))
            ' The VALUES list is appended in the same order as the column list. Datum,
            ' Kundennummer, Jahr and Monat come first; then Name, Vorname, Adresse and Anrede from
            ' the customer row; then the four computed dates and Erstellt, then Zahlungstage; last
            ' come an empty Einzugsstart and 'Nein'. Any change to the column list must be
            ' mirrored in these appends.
            kundenrabattprozent = "INSERT INTO rgmankopf (Datum, Kundennummer, Jahr, Monat, Name, Vorname, Adresse, Anrede, Lieferdatum, Zahlungsziel, Skontodatum, Mahndatum, Erstellt, Zahlungstage, Einzugsstart, faksLieferschein) VALUES ("
            ' Dates are written as the first ten characters of ToString, so their format follows
            ' the current culture. Jahr and Monat are plain numbers, and Monat has no leading
            ' zero.
            kundenrabattprozent += StringDecoder.Decode("&") & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ") & bonendung & StringDecoder.Decode("-") & Date.Now.Year.ToString & StringDecoder.Decode("-") & Date.Now.Month.ToString & ", "
            SqlCommand = New SqlCommand("SELECT * FROM Kunden WHERE nr = " & bonendung, con)
            readerkundenrabatt = SqlCommand.ExecuteReader()
            ' Appends four customer columns, the last being anrede; each Kunden row matching nr
            ' appends its own set.
            While readerkundenrabatt.Read = True
                kundenrabattprozent += StringDecoder.Decode("&") + readerkundenrabatt(StringDecoder.Decode("hŶɮ")) + StringDecoder.Decode("%ĭ")
                kundenrabattprozent += StringDecoder.Decode("&") + readerkundenrabatt(StringDecoder.Decode("aŮɻ")) + StringDecoder.Decode("%ĭ")
                kundenrabattprozent += StringDecoder.Decode("&") + readerkundenrabatt(StringDecoder.Decode("fŢɬͪ")) + StringDecoder.Decode("%ĭ")
                kundenrabattprozent += StringDecoder.Decode("&") + readerkundenrabatt("anrede") + StringDecoder.Decode("%ĭ")
            End While
            readerkundenrabatt.Close()
            kundenrabattprozent += StringDecoder.Decode("&") & kundenrabattfernzeit1.ToString.Substring(0, 10) & StringDecoder.Decode("$ĮȦ") & kundenrabattfernzeit.ToString.Substring(0, 10) & StringDecoder.Decode("$ĮȦ") & kundenrabattfernzeit2.ToString.Substring(0, 10) & StringDecoder.Decode("$ĮȦ") & kundenrabattfernzeit3.ToString.Substring(0, 10) & "', "
            kundenrabattprozent += StringDecoder.Decode("&") & Date.Now.ToString.Substring(0, 10) & "', " & kundenrabattzeit & StringDecoder.Decode("-")
            kundenrabattprozent += "'', 'Nein')"
            SqlCommand = New SqlCommand(kundenrabattprozent, con)
            kundenrabattprozent = SqlCommand.ExecuteNonQuery()
            ' The new header's ID is taken as MAX(ID) right after the insert and is used only to
            ' find its row in the reloaded grid.
            SqlCommand = New SqlCommand("SELECT MAX(ID) FROM rgmankopf", con)
            Dim rgmankopfid As Long = SqlCommand.ExecuteScalar()
            con.Close()
            Call FormDataLoader.HideManualPositionControls()
            Call FormDataLoader.LoadInvoiceGrid2()
            Dim geb As DataGridViewRow
            ' Selects the grid row whose first cell equals that ID and deselects every other row,
            ' so the new header ends up as the only selection.
            For Each geb In fakrgmangrid.Rows
                If CLng(geb.Cells(0).Value) = rgmankopfid Then
                    geb.Selected = True
                Else
                    geb.Selected = False
                End If
            Next
        Catch secureException As Exception
            Call FormDataLoader.ReportError(secureException)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, deletes every selected header in fakrgmangrid together with its
    ''' positions, using one connection for all rows. For each row, the rgmanpos rows are removed
    ''' before the rgmankopf row, so no position is left pointing at a deleted header. Afterwards
    ''' the position controls are hidden and the grid is reloaded.
    ''' </summary>
    Private Sub DeleteSelectedPositions(sender As Object, e As EventArgs) Handles KryptonButton83.Click 'rggewinnloeschen'----------------------------------------rechnungsgewinn'------------------------------------------------------------------------------------------------
        Call FormDataLoader.ResetSearchBox()
        If KryptonMessageBox.Show("Sollen die ausgewählten Rechnungen gelöscht werden?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim con As SqlConnection
                Dim conString As SqlConnectionStringBuilder
                con = New SqlConnection
                conString = New SqlConnectionStringBuilder
                conString.DataSource = ServerName
                conString.InitialCatalog = DatabaseName
                conString.IntegratedSecurity = False
                conString.UserID = UserName
                conString.Password = Password
                con.ConnectionString = conString.ConnectionString
                con.Open()
                Dim sqlCommand As SqlCommand
                Dim ergebniss As String
                For Each geb As DataGridViewRow In fakrgmangrid.SelectedRows
                    sqlCommand = New SqlCommand("DELETE FROM rgmanpos WHERE rgmankopf_id = " & geb.Cells(0).Value, con)
                    ergebniss = sqlCommand.ExecuteNonQuery()
                    sqlCommand = New SqlCommand("DELETE FROM rgmankopf WHERE ID = " & geb.Cells(0).Value, con)
                    ergebniss = sqlCommand.ExecuteNonQuery()
                Next
                con.Close()
                Call FormDataLoader.HideManualPositionControls()
                Call FormDataLoader.LoadInvoiceGrid2()
            Catch secureException As Exception
                Call FormDataLoader.ReportError(secureException)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The header-field handlers from here on show manfakspeichernbutton only while IsReadOnly is
    ''' True; the position-field handlers further down test IsActive instead.
    ''' </summary>
    Private Sub OnStartDateChanged(sender As Object, e As EventArgs) Handles manfakbembox.TextChanged
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnEndDateChanged(sender As Object, e As EventArgs) Handles manfakfussbox.TextChanged
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnQuantityChanged2(sender As Object, e As EventArgs) Handles manfakktotb.TextChanged
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnWeightChanged(sender As Object, e As EventArgs) Handles BankCodeTextBox.TextChanged
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnNoteChanged2(sender As Object, e As EventArgs) Handles manfakbanktb.TextChanged
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnReferenceChanged(sender As Object, e As EventArgs) Handles manfakinhabertb.TextChanged
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnUnitChanged(sender As Object, e As EventArgs) Handles manfakskontoprozenttb.TextChanged
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnPriceChanged2(sender As Object, e As EventArgs) Handles manfakskontotagetb.TextChanged
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Refills the article combo for the chosen group: it is cleared first, so entries from an
    ''' earlier group never remain, then filled from one decoded column of the result. The first
    ''' entry is selected if there is one, which raises the article combo's own
    ''' SelectedIndexChanged. An empty result leaves the combo empty with no selection.
    ''' </summary>
    Private Sub LoadArticlesForGroup(sender As Object, e As EventArgs) Handles manfakposgruppecombo.SelectedIndexChanged
        Try
            Dim con As SqlConnection
            Dim conString As SqlConnectionStringBuilder
            con = New SqlConnection
            conString = New SqlConnectionStringBuilder
            conString.DataSource = ServerName
            conString.InitialCatalog = DatabaseName
            conString.IntegratedSecurity = False
            conString.UserID = UserName
            conString.Password = Password
            con.ConnectionString = conString.ConnectionString
            con.Open()
            Dim sqlcommand As SqlCommand
            ' The selected group text is placed between two decoded parts to form the query.
            sqlcommand = New SqlCommand(StringDecoder.Decode("") + manfakposgruppecombo.SelectedItem + StringDecoder.Decode(""), con)
            Dim reader01 As SqlDataReader = sqlcommand.ExecuteReader
            manfakposartikelcombo.Items.Clear()
            While reader01.Read
                manfakposartikelcombo.Items.Add(reader01(StringDecoder.Decode("")))
            End While
            reader01.Close()
            If manfakposartikelcombo.Items.Count > 0 Then
                manfakposartikelcombo.SelectedIndex = 0
            End If
            con.Close()
        Catch secureException As Exception
            Call FormDataLoader.ReportError(secureException)
        End Try
    End Sub

    ''' <summary>
    ''' This and the position-field handlers that follow mark the position as edited by showing the
    ''' save button, but only while IsActive is True.
    ''' </summary>
    Private Sub OnArticleNumberChanged(sender As Object, e As EventArgs) Handles manfakpostb8.TextChanged
        If IsActive = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnArticleNameChanged2(sender As Object, e As EventArgs) Handles manfakpostb9.TextChanged
        If IsActive = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnColorChanged(sender As Object, e As EventArgs) Handles manfakpostb1.TextChanged
        If IsActive = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnSizeChanged(sender As Object, e As EventArgs) Handles manfakpostb2.TextChanged
        If IsActive = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnBatchChanged(sender As Object, e As EventArgs) Handles manfakpostb3.TextChanged
        If IsActive = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnSupplierChanged(sender As Object, e As EventArgs) Handles manfakpostb4.TextChanged
        If IsActive = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnLocationChanged(sender As Object, e As EventArgs) Handles manfakpostb5.TextChanged
        If IsActive = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnCostCenterChanged(sender As Object, e As EventArgs) Handles manfakpostb6.TextChanged
        If IsActive = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub OnPackagingChanged(sender As Object, e As EventArgs) Handles manfakpostb7.TextChanged
        If IsActive = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub
End Class
