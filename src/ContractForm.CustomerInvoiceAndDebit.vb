Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Navigator
Imports System.Net.Mail
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Data.SqlClient

Imports System.ComponentModel.TypeConverter


Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared in this part so that CreateDirectDebit can switch this navigator to the
    ''' direct-debit page.
    ''' </summary>
    Friend WithEvents KryptonNavigator20 As ComponentFactory.Krypton.Navigator.KryptonNavigator
    Friend WithEvents rglastschriftpage As ComponentFactory.Krypton.Navigator.KryptonPage

    ''' <summary>
    ''' Switches from the customer panel to the invoicing panel and reloads its forms. It then
    ''' computes due dates, inserts a new row built from customer data and those dates, and selects
    ''' the new row in fakrgmangrid.
    ''' </summary>
    Private Sub GenerateInvoiceBatch(ByVal sender As Object, ByVal e As EventArgs) Handles kdrgbutton.Click

        FormDataLoader.ResetSearchBox()


        kundenpanel.Visible = False
        fakturierpanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""
        ' AutoRefresh and IsReadOnly are lowered while InitializeInvoiceForms fills controls, so
        ' the TextChanged handlers do not reveal the save button. Both are raised again right
        ' afterwards.
        AutoRefresh = False
        IsReadOnly = False
        FormDataLoader.InitializeInvoiceForms()
        AutoRefresh = True
        IsReadOnly = True

        Dim sqlrg As SqlCommand
        Dim scsrg As SqlConnectionStringBuilder
        Dim rgtext As String
        Dim kdnr As Long
        Dim dareadrg As SqlDataReader
        Dim neuid, maxrgnr As Long
        Dim heut1, heut2, heut3, heut4 As DateTime

        Dim scrg As SqlConnection
        Dim dr As DataGridViewRow
        Dim ex As Exception


        Dim fegf As Boolean = fakmanuellpage.Visible
        If fegf = True Then KryptonNavigator8.SelectedPage = fakmanuellpage

        autofaknavigator.SelectedPage = KryptonPage33
        manfaknavigator.SelectedPage = KryptonPage37


        Try
            scrg = New SqlConnection
            scsrg = New SqlConnectionStringBuilder
            scsrg.DataSource = ServerName
            scsrg.InitialCatalog = DatabaseName
            scsrg.IntegratedSecurity = False
            scsrg.UserID = UserName
            scsrg.Password = Password
            scrg.ConnectionString = scsrg.ConnectionString
            scrg.Open()

            ' The highest id is read before the insert, and its value is written into the new row.
            sqlrg = New SqlCommand("select max (id) from üŶɮp", scrg)
            maxrgnr = sqlrg.ExecuteScalar

            sqlrg = New SqlCommand("select * from üŶɮp where gezahlt is null and storniert is null and gelöscht is null", scrg)
            dareadrg = sqlrg.ExecuteReader
            ' heut1 to heut4 are overwritten for every row read, so after the loop they hold the
            ' dates from the last row. With zahlungsziel_tage 14 and mahnung1 7, heut2 is today
            ' plus 14 days and heut1 is today plus 21.
            Do While dareadrg.Read
                heut1 = Date.Now.Date.AddDays(dareadrg("zahlungsziel_tage") + dareadrg("mahnung1"))
                heut2 = Date.Now.Date.AddDays(dareadrg("zahlungsziel_tage"))
                heut4 = Date.Now.Date.AddDays(dareadrg("") + dareadrg(""))
                heut3 = Date.Now.Date.AddDays(dareadrg("zahlungsziel_tage") + dareadrg("mahnung1") + dareadrg("mahnung2"))
            Loop
            dareadrg.Close()

            sqlrg = New SqlCommand("" + CStr(BatchId) + "" + CStr(BatchId) + "" + CStr(BatchId) + StringDecoder.Decode("+ŭɧ̢м") + CStr(PositionId), scrg)
            kdnr = sqlrg.ExecuteScalar
            rgtext = "r"
            ' Substring(0, 10) keeps the first ten characters of the culture's date-time text,
            ' which is the whole date for a dd.MM.yyyy format.
            rgtext = rgtext + StringDecoder.Decode("&") + Date.Now.ToString.Substring(0, 10) + StringDecoder.Decode("%ĭ") + CStr(kdnr) + StringDecoder.Decode("-") + Date.Now.Year.ToString + StringDecoder.Decode("-") + Date.Now.Month.ToString + "a"
            sqlrg = New SqlCommand("select * from kd where id = " + CStr(kdnr), scrg)
            dareadrg = sqlrg.ExecuteReader
            Do While dareadrg.Read
                ' Each customer column is appended to the statement with its single quotes
                ' doubled.
                rgtext = rgtext + (StringDecoder.Decode("&") + dareadrg(StringDecoder.Decode("hŶɮ")).ToString.Replace("'", "''") + StringDecoder.Decode("%ĭ"))
                rgtext = rgtext + (StringDecoder.Decode("&") + dareadrg(StringDecoder.Decode("aŮɻ")).ToString.Replace("'", "''") + StringDecoder.Decode("%ĭ"))
                rgtext = rgtext + (StringDecoder.Decode("&") + dareadrg(StringDecoder.Decode("fŢɬͪ")).ToString.Replace("'", "''") + StringDecoder.Decode("%ĭ"))
                rgtext = rgtext + (StringDecoder.Decode("&") + dareadrg("mail").ToString.Replace("'", "''") + StringDecoder.Decode("%ĭ"))
            Loop
            dareadrg.Close()
            rgtext = rgtext + StringDecoder.Decode("&") + heut2.ToString.Substring(0, 10) + StringDecoder.Decode("$ĮȦ") + heut1.ToString.Substring(0, 10) + StringDecoder.Decode("$ĮȦ") + heut4.ToString.Substring(0, 10) + StringDecoder.Decode("$ĮȦ") + heut3.ToString.Substring(0, 10) + "','" + CStr(maxrgnr) + StringDecoder.Decode("-")
            rgtext += "')"
            sqlrg = New SqlCommand(rgtext, scrg)
            ' rgtext is reused to hold the affected row count once the statement has run.
            rgtext = sqlrg.ExecuteNonQuery
            ' The highest id after the insert identifies the new row, which the loop below
            ' selects; every other row is deselected.
            sqlrg = New SqlCommand("select max (id) from üŶɮp", scrg)
            neuid = sqlrg.ExecuteScalar
            scrg.Close()

            FormDataLoader.HideManualPositionControls()
            FormDataLoader.LoadInvoiceGrid2()
            For Each dr In fakrgmangrid.Rows
                If CLng(dr.Cells(0).Value) = neuid Then dr.Selected = True Else dr.Selected = False
            Next
        Catch ex
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a row into lastschriften for the customer's account and bank code, then opens the
    ''' direct-debit page with that row selected. An unknown bank code only shows a warning and
    ''' inserts nothing.
    ''' </summary>
    Private Sub CreateDirectDebit(ByVal sender As Object, ByVal e As EventArgs) Handles kdlastschriftbutton.Click
        FormDataLoader.ResetSearchBox()
        Dim sqlrg As SqlCommand
        Dim scsrg As SqlConnectionStringBuilder
        Dim rgtext, rgtextkopie As String
        Dim scrg As SqlConnection
        Dim dr As DataGridViewRow
        Dim ex As Exception

        Try
            scrg = New SqlConnection
            scsrg = New SqlConnectionStringBuilder
            rgtext = ""
            rgtextkopie = bbox4.Text
            scsrg.DataSource = ServerName
            scsrg.InitialCatalog = DatabaseName
            scsrg.IntegratedSecurity = False
            scsrg.UserID = UserName
            scsrg.Password = Password
            scrg.ConnectionString = scsrg.ConnectionString
            scrg.Open()
            'adresse hinzufügen oder nicht
            If bbox4.Text = "" Then
                rgtextkopie = rbox1.Text + StringDecoder.Decode("-") + rbox2.Text
                If rgtextkopie.EndsWith(StringDecoder.Decode("-")) Then rgtextkopie = rgtextkopie.Substring(0, rgtextkopie.Length - 1)
            End If

            sqlrg = New SqlCommand("SELECT COUNT(*) FROM blz WHERE blz = '" + bbox2.Text.Replace("'", "''") + StringDecoder.Decode("&"), scrg)
            If sqlrg.ExecuteScalar = 0 Then
                KryptonMessageBox.Show("Die Bankleitzahl ist nicht bekannt.", StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Else
                sqlrg = New SqlCommand("insert into lastschriften (zweck, datum, kto, blz, name) values ('', '" + Date.Now.ToString.Substring(0, 10) + StringDecoder.Decode("$ĮȦ") + bbox1.Text.Replace("'", "''") + StringDecoder.Decode("$ĮȦ") + bbox2.Text.Replace("'", "''") + StringDecoder.Decode("$ĮȦ") + rgtextkopie.Replace("'", "''") + "')", scrg)
                rgtext = sqlrg.ExecuteNonQuery
                ' The highest id after the insert is the new row's id, used to select it in
                ' lastschriftgrid.
                sqlrg = New SqlCommand("select max (id) from lastschriften", scrg)
                Dim maxrg As Long
                maxrg = sqlrg.ExecuteScalar
                kundenpanel.Visible = False
                rwpanel.Visible = True
                rglastschriftpage.Visible = True
                KryptonNavigator20.SelectedPage = rglastschriftpage
                verlagspanel.ValuesSecondary.Heading = ""
                ' The flags are lowered during the grid and ribbon refresh so control changes are
                ' not treated as edits, then restored.
                AutoRefresh = False
                IsReadOnly = False
                IsSelected = False
                FormDataLoader.RefreshDebitGrid()
                FormDataLoader.RefreshRibbonCounts()
                AutoRefresh = True
                IsReadOnly = True
                IsSelected = True
                For Each dr In lastschriftgrid.Rows
                    If CLng(dr.Cells(0).Value) = maxrg Then dr.Selected = True
                Next
                ' Puts the cursor in the amount box, the field the new row is still missing.
                lsbetragbox.Select()
            End If
            scrg.Close()
        Catch ex
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    Private Sub OpenWebsite(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton104.Click
        FormDataLoader.ResetSearchBox()
        ' Passes a mailto: URI built from KeyValueBox5 to xdg-open, which opens the desktop's
        ' default mail handler.
        Process.Start("xdg-open", "mailto:" + KeyValueBox5.Text)
    End Sub

    Private Sub OpenEmail(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton105.Click
        FormDataLoader.ResetSearchBox()
        Dim teststring As String
        teststring = KeyValueBox6.Text
        If teststring.StartsWith("http") = False Then
            teststring = "http://" + teststring
        End If
        Process.Start("xdg-open", teststring)
    End Sub

    Private Sub SelectCustomer(ByVal sender As Object, ByVal e As MouseEventArgs) Handles kdrggrid.MouseDoubleClick
        ' Reacts only to double-clicks below the header row of a non-empty grid, and only while
        ' bit 15 is set for BatchId. The And operator evaluates all three conditions. The first
        ' selected cell's value is taken as the invoice id to load.
        If e.Y > kdrggrid.ColumnHeadersHeight And kdrggrid.RowCount > 0 And FormDataLoader.IsFeatureBitSet(BatchId, 15) Then
            If kundenpanel.ValuesPrimary.Heading.EndsWith("") Then
                If KryptonMessageBox.Show("Zur Rechnung im Rechnungswesen wechseln?", StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    kundenpanel.Visible = False
                    EnableRibbon()
                    FormDataLoader.LoadInvoiceView(CLng(kdrggrid.SelectedCells(0).Value))
                End If
            Else
                kundenpanel.Visible = False
                EnableRibbon()
                FormDataLoader.LoadInvoiceView(CLng(kdrggrid.SelectedCells(0).Value))
            End If
        End If
    End Sub
End Class
