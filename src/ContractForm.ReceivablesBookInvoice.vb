' When the booking button is clicked, this handler reads the stored state of the receivable
' selected in rwngrid, builds an update from the form's checkboxes, radios, date pickers and
' amount boxes, and writes it back over one SqlConnection. Every compared field whose form value
' differs from the value read first gets a dated note through FormDataLoader.AppendDatedNote while
' the update text is being built. After the main update runs, a second pass over the same
' comparisons adds one log entry per change through InsertLogEntry. The order matters: the
' baseline is read before any write, and both passes compare against it. The grid is then
' refreshed through ApplyReminderViewMode and the edited row is selected again, and any exception
' inside the Try goes to FormDataLoader.ReportError.
Imports System.Data.SqlClient

Partial Public Class ContractForm
    Inherits Form

#Region "Kontrollkästchen Checked Changed"
    Private Sub ApplyDunningUpdate(ByVal sender As Object, ByVal e As EventArgs) Handles rwnbuchenbutton.Click

        ' The verg* locals hold the record's values as read before any update and are never
        ' reassigned afterwards, so both the note pass and the log pass compare the form against
        ' the same baseline. If the query returns no row they keep their defaults (False, 0,
        ' Date.MinValue), so the amount and date comparisons will differ from most form values.
        Dim verglalterb As Decimal
        Dim vergzedat As Date
        Dim verglalter As Decimal
        Dim vergverzugszins As Decimal
        Dim vergante As Boolean
        Dim vergerlag As Date
        Dim verglallb As Boolean
        Dim vergruecklast As Boolean
        Dim vergmahn As Date
        Dim vergfalled As Boolean
        Dim verglastschrift As Boolean


        ' This call sits outside the Try, so an exception thrown here is not passed to
        ' ReportError.
        FormDataLoader.ResetSearchBox()
        Try

            Dim verbinding = New SqlConnection
            Dim bulderstring = New SqlConnectionStringBuilder
            Dim veryn As Long
            Dim vergid As Long
            Dim verk As String
            Dim vergga3 As Long
            ' The record key is the value of the first selected cell; an empty selection or a
            ' non-numeric value throws, and the Catch reports it before any database work has run.
            veryn = CLng(rwngrid.SelectedCells(0).Value)
            ' verk is reused throughout: it first holds decoded text, then each SQL statement, and
            ' also receives the row counts returned by ExecuteNonQuery, which are converted to
            ' String and never read.
            verk = StringDecoder.Decode("SqlConnection")
            vergga3 = 0
            ' SQL Server authentication is used (IntegratedSecurity False), with the credentials
            ' taken from ServerName, DatabaseName, UserName and Password.
            bulderstring.DataSource = ServerName
            bulderstring.InitialCatalog = DatabaseName
            bulderstring.IntegratedSecurity = False
            bulderstring.UserID = UserName
            bulderstring.Password = Password
            verbinding.ConnectionString = bulderstring.ConnectionString
            verbinding.Open()
            Dim readcmdvergleich As SqlDataReader
            Dim cmdvergleich As SqlCommand
            ' The query text is the decoded prefix with the numeric key appended. If several rows
            ' come back, the loop leaves the last row's values in the locals.
            cmdvergleich = New SqlCommand(StringDecoder.Decode("settingskundennummerabfrage") & veryn, verbinding)
            readcmdvergleich = cmdvergleich.ExecuteReader()
            While (readcmdvergleich.Read())
                ' verglallb depends only on whether the column is non-null, not on its value.
                If Not IsDBNull(readcmdvergleich(StringDecoder.Decode("kunden_storniert"))) Then
                    verglallb = True
                Else
                    verglallb = False
                End If
                If readcmdvergleich(StringDecoder.Decode("kunden_storniert")) = StringDecoder.Decode("True") Then : vergfalled = True : Else : vergfalled = False : End If
                If readcmdvergleich(StringDecoder.Decode("kunden_storniert")) = StringDecoder.Decode("True") Then : vergante = True : Else : vergante = False : End If
                If readcmdvergleich(StringDecoder.Decode("kunden_storniert")) = StringDecoder.Decode("True") Then : verglastschrift = True : Else : verglastschrift = False : End If
                If readcmdvergleich(StringDecoder.Decode("kunden_storniert")) = StringDecoder.Decode("True") Then : vergruecklast = True : Else : vergruecklast = False : End If
                ' Assigning the reader values straight to Long, Decimal and Date converts them
                ' implicitly, so a DBNull in any of these columns throws InvalidCastException and
                ' ends the whole handler in the Catch.
                vergga3 = readcmdvergleich(StringDecoder.Decode("mahnstufe"))
                verglalterb = readcmdvergleich(StringDecoder.Decode("forderung"))
                vergverzugszins = readcmdvergleich(StringDecoder.Decode("bereitsbezahlt"))
                verglalter = readcmdvergleich(StringDecoder.Decode("faktura"))
                vergzedat = readcmdvergleich(StringDecoder.Decode("lastschriftdatum"))
                vergmahn = readcmdvergleich(StringDecoder.Decode("mahndatum"))
                vergerlag = readcmdvergleich(StringDecoder.Decode("lastschrifteinzugsdatum"))
            End While
            ' The reader must be closed before the next command runs on this connection, because a
            ' SqlConnection allows only one open reader unless MARS is enabled.
            readcmdvergleich.Close()
            cmdvergleich = New SqlCommand(StringDecoder.Decode("fehlt") & veryn, verbinding)
            ' vergid comes from a separate scalar query and is the key for the next update only;
            ' every other write below is keyed by veryn.
            vergid = cmdvergleich.ExecuteScalar

            If rwngesperrtbox.Checked = True Then
                verk = StringDecoder.Decode("ngesperrta1x")
            Else
                verk = StringDecoder.Decode("ngesperrta0n")
            End If
            cmdvergleich = New SqlCommand(StringDecoder.Decode("angesperrt") & verk & StringDecoder.Decode("uid") & vergid, verbinding)
            verk = cmdvergleich.ExecuteNonQuery

            ' Doubling each single quote keeps the remark inside its SQL string literal, for
            ' example O'Brien becomes O''Brien.
            verk = StringDecoder.Decode("bemerkung") & RemarkBox.Text.Replace("'", "''") & StringDecoder.Decode("uid") & veryn
            cmdvergleich = New SqlCommand(verk, verbinding)
            verk = cmdvergleich.ExecuteNonQuery

            ' From here verk accumulates one update statement; each block below appends a single
            ' fragment, and the statement runs only after the key is appended further down.
            verk = StringDecoder.Decode("verk")
            ' This block shows the pattern used for each flag: the checkbox picks which fragment
            ' is appended, and a note is written only when the checkbox differs from the stored
            ' flag, with the same note text for both directions. A checked but hidden checkbox
            ' counts as unchecked and takes the Else branch.
            If rwnskontowirksamcb.Checked = True And rwnskontowirksamcb.Visible = True Then
                verk = verk + StringDecoder.Decode("skont1x")
                If vergante = False Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script97"))
                End If
            Else
                verk = verk + StringDecoder.Decode("skont0n")
                If vergante = True Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script97"))
                End If
            End If
            ' Unlike the checkboxes just before and after it, this one is not also required to be
            ' visible.
            If rwnlastschriftcb.Checked = True Then
                verk = verk + StringDecoder.Decode("lastschrift1x")
                If verglastschrift = False Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script98"))
                End If
            Else
                verk = verk + StringDecoder.Decode("lastschrift0n")
                If verglastschrift = True Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script98"))
                End If
            End If
            If rwnruecklastschriftcb.Checked = True And rwnruecklastschriftcb.Visible = True Then
                verk = verk + StringDecoder.Decode("ruecklast1x")
                If vergruecklast = False Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script99"))
                End If
            Else
                verk = verk + StringDecoder.Decode("ruecklast0n")
                If vergruecklast = True Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script99"))
                End If
            End If
            ' When the box matches the decoded comparison value a fixed fragment is used; any
            ' other text is inserted with its quotes doubled.
            If rwnzedatumbox.Text = StringDecoder.Decode("0") Then
                verk = verk + StringDecoder.Decode("zedatnull")
            Else
                verk = verk + StringDecoder.Decode("zedat") & rwnzedatumbox.Text.Replace("'", "''") & StringDecoder.Decode("\")
            End If
            ' Account holder, account number, bank code and bank name are each quote-escaped
            ' before being placed between the decoded fragments.
            verk = verk + StringDecoder.Decode("ktoinabic") & rwninhaberbox.Text.Replace("'", "''") & StringDecoder.Decode("ktoik") _
                        & AccountNoBox.Text.Replace("'", "''") & StringDecoder.Decode("\") & StringDecoder.Decode("ktoibankab") & BankCodeBox3.Text.Replace("'", "''") & StringDecoder.Decode("ktoibank") & rwnbanklab.Text.Replace("'", "''") & StringDecoder.Decode("\")
            If rwnstornocb.Checked = True Then
                verk = verk + StringDecoder.Decode("storno1x")
                If vergfalled = False Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script105"))
                End If
            Else
                verk = verk + StringDecoder.Decode("storno0n")
                If vergfalled = True Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script105"))
                End If
            End If
            ' Unlike the other flags, this one appends a fragment only when the state changes, so
            ' an unchanged state leaves that column out of the update. Newly checked, it writes
            ' the first ten characters of Date.Now.ToString, which is the date part only in
            ' cultures whose short date is ten characters long, such as dd.MM.yyyy.
            If rwnerledigtcb.Checked = True Then
                If verglallb = False Then
                    verk = verk + StringDecoder.Decode("erleib") & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("\")
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script100"))
                End If
            Else
                If verglallb = True Then
                    verk = verk + StringDecoder.Decode("erleid0n")
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script100"))
                End If
            End If
            ' The four radios map to stored levels 0, 1, 2 and 3 for change detection; if none is
            ' checked, no level fragment is appended and no note is written.
            If rwnms0radio.Checked = True Then
                verk = verk + StringDecoder.Decode("mahnstufe0")
                If vergga3 <> 0 Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script101"))
                End If
            End If
            If rwnms1radio.Checked = True Then
                verk = verk + StringDecoder.Decode("mahnstufe1")
                If vergga3 <> 1 Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script102"))
                End If
            End If
            If rwnms2radio.Checked = True Then
                verk = verk + StringDecoder.Decode("mahnstufe2")
                If vergga3 <> 2 Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script103"))
                End If
            End If
            If rwninkassoradio.Checked = True Then
                verk = verk + StringDecoder.Decode("mahnstufe8")
                If vergga3 <> 3 Then
                    FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script104"))
                End If
            End If
            ' Each picker writes the first ten characters of its value, while changes are detected
            ' on .Date alone, so time-of-day differences are ignored. The note text joins
            ' Substring(0, 6) and Substring(8, 2), which turns dd.MM.yyyy into dd.MM.yy.
            verk = verk + StringDecoder.Decode("zedat") & rwnzepicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("\")
            If rwnzepicker.Value.Date <> vergzedat.Date Then
                FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script106") & rwnzepicker.Value.ToString.Substring(0, 6) & rwnzepicker.Value.ToString.Substring(8, 2))
            End If
            verk = verk + StringDecoder.Decode("mahndat") & rwnmahnpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("\")
            If rwnmahnpicker.Value.Date <> vergmahn.Date Then
                FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script107") & rwnmahnpicker.Value.ToString.Substring(0, 6) & rwnmahnpicker.Value.ToString.Substring(8, 2))
            End If
            verk = verk + StringDecoder.Decode("inkassodat") & rwninkassopicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("\")
            If rwninkassopicker.Value.Date <> vergerlag.Date Then
                FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("script108") & rwninkassopicker.Value.ToString.Substring(0, 6) & rwninkassopicker.Value.ToString.Substring(8, 2))
            End If
            ' CDec throws on text that is not a number; by then the lock and remark updates have
            ' already run and earlier notes are written, and the Catch receives the exception
            ' before the main update runs.
            verk = verk + StringDecoder.Decode("verzugszins") & FormDataLoader.ReplaceDashesWithSlash(DunningFeeBox.Text)
            If CDec(DunningFeeBox.Text) <> verglalterb Then
                ' The note records the old amount rounded to two places and formatted by
                ' FormatFixedLengthCode with 5 and 2, followed by the new text as typed.
                FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("scriptstart1") & Environment.NewLine & StringDecoder.Decode("scriptstart2") & FormDataLoader.FormatFixedLengthCode(CStr(Math.Round(verglalterb, 2)), 5, 2) & StringDecoder.Decode("scriptstart2") & DunningFeeBox.Text & StringDecoder.Decode("scriptend"))
            End If
            verk = verk + StringDecoder.Decode("faktura") & FormDataLoader.ReplaceDashesWithSlash(rwnfabox.Text)
            If CDec(rwnfabox.Text) <> verglalter Then
                FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("scriptstart1") & Environment.NewLine & StringDecoder.Decode("scriptstart2") & FormDataLoader.FormatFixedLengthCode(CStr(Math.Round(verglalter, 2)), 5, 2) & StringDecoder.Decode("scriptstart2") & rwnfabox.Text & StringDecoder.Decode("scriptend"))
            End If
            ' The stored paid amount is compared with the sum of the two boxes, for example 100.00
            ' and 25.50 give 125.50.
            verk = verk + StringDecoder.Decode("bezahlt") & FormDataLoader.ReplaceDashesWithSlash(CStr(CDec(PaidAmountBox.Text) + CDec(PeriodBox.Text)))
            If CDec(PaidAmountBox.Text) + CDec(PeriodBox.Text) <> vergverzugszins Then
                FormDataLoader.AppendDatedNote(veryn, StringDecoder.Decode("scriptstart1") & Environment.NewLine & StringDecoder.Decode("scriptstart2") & FormDataLoader.FormatFixedLengthCode(CStr(Math.Round(vergverzugszins, 2)), 5, 2) & StringDecoder.Decode("scriptstart2") & CStr(CDec(PaidAmountBox.Text) + CDec(PeriodBox.Text)) & StringDecoder.Decode("scriptend"))
            End If
            ' Appending the key completes the statement; nothing in the handler checks the
            ' affected row count.
            verk = verk + StringDecoder.Decode("uid") & veryn
            cmdvergleich = New SqlCommand(verk, verbinding)
            verk = cmdvergleich.ExecuteNonQuery
            ' This second pass repeats the note pass's conditions in the same order, adding a log
            ' entry with a freshly generated document number for each change once the main update
            ' has run.
            If rwnskontowirksamcb.Checked = True And rwnskontowirksamcb.Visible = True Then
                If vergante = False Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            Else
                If vergante = True Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            End If
            If rwnlastschriftcb.Checked = True Then
                If verglastschrift = False Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            Else
                If verglastschrift = True Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            End If
            If rwnruecklastschriftcb.Checked = True And rwnruecklastschriftcb.Visible = True Then
                If vergruecklast = False Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            Else
                If vergruecklast = True Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            End If
            If rwnstornocb.Checked = True Then
                If vergfalled = False Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            Else
                If vergfalled = True Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            End If
            If rwnerledigtcb.Checked = True Then
                If verglallb = False Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            Else
                If verglallb = True Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            End If
            If rwnms0radio.Checked = True Then
                If vergga3 <> 0 Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            End If
            If rwnms1radio.Checked = True Then
                If vergga3 <> 1 Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            End If
            If rwnms2radio.Checked = True Then
                If vergga3 <> 2 Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            End If
            If rwninkassoradio.Checked = True Then
                If vergga3 <> 3 Then
                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
                End If
            End If
            ' Date changes are logged on calendar date only, matching the note pass.
            If rwnzepicker.Value.Date <> vergzedat.Date Then
                FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
            End If
            If rwnmahnpicker.Value.Date <> vergmahn.Date Then
                FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
            End If
            If rwninkassopicker.Value.Date <> vergerlag.Date Then
                FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
            End If
            ' These CDec conversions repeat the ones in the note pass, so text that passed there
            ' converts the same way here.
            If CDec(DunningFeeBox.Text) <> verglalterb Then
                FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
            End If
            If CDec(rwnfabox.Text) <> verglalter Then
                FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
            End If
            If CDec(PaidAmountBox.Text) + CDec(PeriodBox.Text) <> vergverzugszins Then
                FormDataLoader.InsertLogEntry(StringDecoder.Decode("scriptstart1") & FormDataLoader.GenerateDocumentNumber(veryn))
            End If
            ' IsChecked and IsPinned stay False while the grid is refreshed and the row
            ' reselected, and become True only after both steps finish.
            IsChecked = False
            IsPinned = False
            FormDataLoader.ApplyReminderViewMode()
            IsChecked = False
            IsPinned = False
            ' The refreshed grid is searched for the row whose first cell equals the edited key;
            ' that row is selected and every other row is cleared, so if the record is no longer
            ' listed nothing stays selected.
            For Each row As DataGridViewRow In rwngrid.Rows
                If CLng(row.Cells(0).Value) = veryn Then
                    row.Selected = True
                Else
                    row.Selected = False
                End If
            Next
            IsChecked = True
            IsPinned = True
            ' The connection is closed only on this success path.
            verbinding.Close()
        Catch ex As Exception
            ' Any failure inside the Try, whether parsing, conversion or database, reaches this
            ' single handler.
            FormDataLoader.ReportError(ex)
        End Try
    End Sub
#End Region
End Class
