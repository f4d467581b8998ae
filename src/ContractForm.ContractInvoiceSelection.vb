Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits Form

    ''' <summary>
    ''' Runs only after the user confirms. It reads aggregates from Rechnungen, inserts one row into
    ''' Rechnungsköpfe, reads back that row's identity, then inserts a row into Einkommensberechnung
    ''' that points to it. All steps share one connection and run in this order, because the
    ''' identity lookup needs the header insert to have just run on the same session.
    ''' </summary>
    Private Sub GenerateBillingRun(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rechnungzuchtbutton.Click
        FormDataLoader.ResetSearchBox()
        Dim contractNumber As Integer
        Dim deliveryDate As Date
        Dim arno As Integer
        Dim discountDate As Date
        Dim contractAmount As Decimal
        Dim profitabrechnung As Decimal
        Dim paymentDiscountDate As Date
        Dim dueDate As Date
        Dim recordCount As Integer
        Dim fakkopf As String
        Dim asc As SqlDataReader
        Dim dnr As Long
        Dim dummy() As String
        ' If the user answers anything but Yes, nothing is read or written.
        If KryptonMessageBox.Show("Wirklich aktuelle Bruttogewinne als neue Faktura übernehemen?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim sqlCon As New SqlConnection()
                Dim builder As New SqlConnectionStringBuilder
                Dim amba As String = StringDecoder.Decode("NĲȰ")
                ' The connection uses SQL Server authentication with the form's ServerName,
                ' DatabaseName, UserName and Password. Every handler in this class opens its own
                ' connection the same way.
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password
                sqlCon.ConnectionString = builder.ConnectionString
                sqlCon.Open()
                Dim newex2command = New SqlCommand("SELECT COUNT(*) FROM Rechnungen", sqlCon)
                ' recordCount holds the total number of Rechnungen rows. It is written into the
                ' Einkommensberechnung insert further down.
                recordCount = CInt(newex2command.ExecuteScalar)
                newex2command = New SqlCommand("SELECT Summe(r.GTotal) as total, r.Elternrechnung, r.Rechnungsmonat FROM Rechnungen r Group by r.Elternrechnung, r.Rechnungsmonat", sqlCon)

                asc = newex2command.ExecuteReader
                ' Each row overwrites profitabrechnung and arno, so only the last group returned
                ' is kept. If no row comes back, both stay 0.
                Do While asc.Read
                    ' The group total is spread over twelve months. For example, a total of 1200
                    ' gives 100.
                    profitabrechnung = CDec(asc("total") / 12)
                    arno = CInt(asc("Elternrechnung"))
                Loop
                ' Each reader is closed before the next command runs, since the connection allows
                ' only one open reader at a time by default.
                asc.Close()
                newex2command = New SqlCommand("SELECT Datum, BTyp, Rechnungsnummer from Rechnungen ""OR"" Les Where Rechnungsnummer = '" & amba & StringDecoder.Decode("&"), sqlCon)
                asc = newex2command.ExecuteReader
                ' As above, only the last row's values are kept in contractAmount and
                ' contractNumber. Both stay 0 when the query returns nothing.
                Do While asc.Read
                    contractAmount = CDec(asc.Item(StringDecoder.Decode("iŴɱ͵")))
                    contractNumber = CInt(asc.Item(StringDecoder.Decode("kť")))
                Loop
                asc.Close()
                newex2command = New SqlCommand("", sqlCon)
                asc = newex2command.ExecuteReader
                Do While asc.Read
                    ' Dates are counted forward in days from today. For example, Zahlungsziel 14
                    ' and Skonto_Zeitraum 7 give today + 21 days, which is also the value of
                    ' discountDate.
                    paymentDiscountDate = Date.Now.Date.AddDays(CDbl(asc.Item("Zahlungsziel") + asc.Item("Skonto_Zeitraum")))
                    dueDate = Date.Now.Date.AddDays(CDbl(asc.Item("Zahlungsziel")))
                    discountDate = Date.Now.Date.AddDays(CDbl(asc.Item("Zahlungsziel") + asc.Item("Skonto_Zeitraum")))
                    ' Lieferzeit is added on top of the other two periods: 14 + 7 + 5 gives today
                    ' + 26 days. If the reader has no rows, all four dates stay at Date's default
                    ' value.
                    deliveryDate = Date.Now.Date.AddDays(CDbl(asc.Item("Zahlungsziel") + asc.Item("Skonto_Zeitraum") + asc.Item("Lieferzeit")))
                    ' Amount is not declared in this method, so this writes state held by the
                    ' form.
                    Amount = CDec(asc.Item("MwStSatz"))
                Loop
                asc.Close()
                fakkopf = "INSERT INTO Rechnungsköpfe ("
                ' The date text is the first ten characters of Date.Now.ToString, so its form
                ' depends on the current culture's date format.
                fakkopf = fakkopf & StringDecoder.Decode("&") & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ")

                ' ReDim(6) makes seven elements, 0 to 6. String.Concat joins them in index order,
                ' so the order of the assignments fixes the order in the SQL text.
                ReDim dummy(6)
                dummy(0) = fakkopf
                dummy(1) = CStr(arno)
                dummy(2) = StringDecoder.Decode("-")
                dummy(3) = Date.Now.Year.ToString
                dummy(4) = StringDecoder.Decode("-")
                dummy(5) = Date.Now.Month.ToString
                dummy(6) = ""
                fakkopf = String.Concat(dummy)
                ' Each date is cut to its first ten characters, the same way as the header date
                ' above.
                fakkopf = fakkopf & "" & dueDate.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                fakkopf = fakkopf & StringDecoder.Decode(".Ħ") & paymentDiscountDate.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                fakkopf = fakkopf & StringDecoder.Decode(".Ħ") & discountDate.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                fakkopf = fakkopf & StringDecoder.Decode(".Ħ") & deliveryDate.ToString.Substring(0, 10) & ""
                fakkopf = fakkopf & "*"
                ' The whole header statement runs in one call. Its affected-row count replaces the
                ' SQL text held in fakkopf.
                newex2command = New SqlCommand(fakkopf, sqlCon)
                fakkopf = CStr(newex2command.ExecuteNonQuery)
                ' @@Identity returns the last identity value created on this session. It must
                ' therefore run on this connection right after the header insert, before any other
                ' insert.
                newex2command = New SqlCommand("SELECT ID from Rechnungsköpfe where ID = @@Identity", sqlCon)
                dnr = CLng(newex2command.ExecuteScalar)
                fakkopf = "INSERT INTO Einkommensberechnung ("
                ' ReDim without Preserve throws away the old array. Nine new elements hold arno,
                ' contractNumber, recordCount and amba with separators.
                ReDim dummy(8)
                dummy(0) = fakkopf
                dummy(1) = CStr(arno)
                dummy(2) = StringDecoder.Decode("-")
                dummy(3) = CStr(contractNumber)
                dummy(4) = StringDecoder.Decode("-")
                dummy(5) = CStr(recordCount)
                dummy(6) = StringDecoder.Decode(".Ħ")
                dummy(7) = amba
                dummy(8) = ""
                fakkopf = String.Concat(dummy)
                ' The second array starts with the text built so far. It then appends the monthly
                ' amount, the contract amount and the new header ID dnr.
                ReDim dummy(7)
                dummy(0) = fakkopf
                dummy(1) = "("
                ' Decimal values go through ReplaceDashesWithSlash before they are placed in the
                ' SQL text.
                dummy(2) = FormDataLoader.ReplaceDashesWithSlash(CStr(profitabrechnung))
                dummy(3) = StringDecoder.Decode("-")
                dummy(4) = FormDataLoader.ReplaceDashesWithSlash(CStr(contractAmount))
                dummy(5) = "("
                dummy(6) = CStr(dnr)
                dummy(7) = StringDecoder.Decode("(")
                fakkopf = String.Concat(dummy)
                newex2command = New SqlCommand(fakkopf, sqlCon)
                fakkopf = CStr(newex2command.ExecuteNonQuery)
                KryptonMessageBox.Show("", StringDecoder.Decode("!"), MessageBoxButtons.OK)
                ' The connection is closed and the log entry written only when every statement
                ' above has succeeded.
                sqlCon.Close()
                FormDataLoader.InsertLogEntry("")
            Catch ex As Exception
                ' No transaction wraps the two inserts. If the second insert fails, the header row
                ' from the first stays in place, and the error goes to ReportError.
                FormDataLoader.ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Closes the invoice panel and gives control back to the ribbon through EnableRibbon.
    ''' </summary>
    Private Sub HideInvoicePanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup15.Click
        fakturierpanel.Visible = False
        EnableRibbon()
    End Sub

    ''' <summary>
    ''' AutoRefresh is set to False while the controls are filled from the database. The save-button
    ''' handlers in this class check it, so loading data does not count as an edit.
    ''' </summary>
    Private Sub OnInvoiceSelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fakrgautogrid.SelectionChanged
        AutoRefresh = False
        ' Header details load only when exactly one row is selected. Otherwise the navigator is
        ' hidden.
        If fakrgautogrid.SelectedRows.Count = 1 Then
            autofaknavigator.Visible = True
            Try
                Dim conection As New SqlConnection
                Dim sqbui As New SqlConnectionStringBuilder
                sqbui.DataSource = ServerName
                sqbui.InitialCatalog = DatabaseName
                sqbui.IntegratedSecurity = False
                sqbui.UserID = UserName
                sqbui.Password = Password
                conection.ConnectionString = sqbui.ConnectionString
                conection.Open()
                ' RecordId is form-level state, so it keeps the ID of the last single selection
                ' after this handler ends.
                RecordId = CInt(fakrgautogrid.SelectedCells(0).Value)
                Dim qkopdaten As New SqlCommand("SELECT * FROM Rechnungsköpfe WHERE ID = " & RecordId.ToString, conection)
                Dim qkopread As SqlDataReader = qkopdaten.ExecuteReader
                ' Each row read overwrites the labels, pickers and options below.
                Do While qkopread.Read
                    autofaknamlab.Text = CStr(qkopread(StringDecoder.Decode("jŢɯͤ")))
                    autofakvornamlab.Text = CStr(qkopread("Vorname"))
                    autofakanschriftlab.Text = CStr(qkopread("ZuHdHf"))
                    ' The location label joins three columns with decoded separators between them.
                    autofakortlab.Text = CStr(qkopread(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode("#įȡ") + qkopread(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + qkopread(StringDecoder.Decode("lŰɵ")))
                    AutoInvoicingCustomerNumberLabel.Text = CStr("" + qkopread("Kundennummer"))
                    autofakbembox.Text = CStr(qkopread("Bemerkung"))
                    ' CDate or CStr on a null column throws. The empty Catch then skips the rest
                    ' of the loop and LoadAutoPositions, leaving some controls with old values.
                    autofakrgpicker1.Value = CDate(qkopread("Datum"))
                    autofakrgpicker2.Value = CDate(qkopread("Lieferdatum"))
                    autofakrgpicker3.Value = CDate(qkopread("Zahlungsziel"))
                    autofakrgpicker4.Value = CDate(qkopread("Skonto_Zeitraum"))
                    autofakrgpicker5.Value = CDate(qkopread("Lieferzeit"))
                    ' A matching BTyp checks autofaklsradio. Any other value checks
                    ' autofakrgradio.
                    If qkopread("BTyp") = StringDecoder.Decode("Pűɷͤ") Then
                        autofaklsradio.Checked = True
                    Else
                        autofakrgradio.Checked = True
                    End If
                    If qkopread("Handelsgeschäft") = StringDecoder.Decode("Pűɷͤ") Then
                        DirectDebitCheckBox.Checked = True
                    Else
                        DirectDebitCheckBox.Checked = False
                    End If
                    AccountNumberBox.Text = CStr(qkopread("Kontoauszug"))
                    BankCodeBox.Text = CStr(qkopread(StringDecoder.Decode("aŮɻ")))
                    autofakbanktb.Text = CStr(qkopread(StringDecoder.Decode("fŢɬͪ")))
                    autofakinhabertb.Text = CStr(qkopread("KtoInhaber"))
                    ' A Skonto of 0 selects the no-discount option. Any other value selects the
                    ' discount option and shows the percentage.
                    If CDec(qkopread("Skonto")) = 0 Then
                        autofaknoskontoradio.Checked = True
                    Else
                        autofakskontoradio.Checked = True
                    End If
                    autofakskontoprozenttb.Text = CStr(qkopread("Skonto"))
                    autofakskontotagetb.Text = CStr(qkopread("Skonto_Zeitraum"))
                    autofakfussbox.Text = CStr(qkopread("Fusszeile"))
                Loop
                qkopread.Close()
                conection.Close()
                ' This branch is only reached with exactly one selected row, so KryptonButton69
                ' ends up visible.
                If fakrgautogrid.SelectedRows.Count > 1 Then
                    KryptonButton69.Visible = False
                Else
                    KryptonButton69.Visible = True
                End If
                ' Positions load only after the header fields are filled and the connection is
                ' closed.
                FormDataLoader.LoadAutoPositions()
            Catch ex As Exception

            End Try
        Else
            autofaknavigator.Visible = False
        End If

        ' The save button is hidden again and AutoRefresh restored, so only later edits by the
        ' user make it reappear.
        autofakspeichernbutton.Visible = False
        AutoRefresh = True

        ' Six buttons follow the selection count. With 0 rows all are hidden. With 1 row all show
        ' except KryptonButton66. With 2 or more rows all show except KryptonButton64.
        Select Case fakrgautogrid.SelectedRows.Count

            Case 0
                KryptonButton71.Visible = False
                KryptonButton64.Visible = False
                KryptonButton65.Visible = False
                KryptonButton66.Visible = False
                KryptonButton67.Visible = False
                KryptonButton68.Visible = False

            Case 1

                KryptonButton71.Visible = True
                KryptonButton64.Visible = True
                KryptonButton65.Visible = True
                KryptonButton66.Visible = False
                KryptonButton67.Visible = True
                KryptonButton68.Visible = True

            Case Else

                KryptonButton71.Visible = True
                KryptonButton64.Visible = False
                KryptonButton65.Visible = True
                KryptonButton66.Visible = True
                KryptonButton67.Visible = True
                KryptonButton68.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' Show returns at once, so this form stays disabled after the handler ends while
    ''' InvoiceSearchForm is open.
    ''' </summary>
    Private Sub OpenSearchForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton69.Click
        FormDataLoader.ResetSearchBox()
        Me.Enabled = False
        My.Forms.InvoiceSearchForm.Show()
    End Sub

End Class
