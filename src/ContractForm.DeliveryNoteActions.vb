Imports System.Data.SqlClient

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends one position row, filled from the artikel table, to the delivery-note position grid
    ''' and reveals the save button. It does nothing when HasMatchingRecord is true for the note
    ''' selected in lieferscheingrid. At 200 or more rows, it shows a message instead of adding a
    ''' row.
    ''' </summary>
    Private Sub LoadDeliveryItems(sender As Object, e As EventArgs) Handles lsposneubutton.Click
        Call FormDataLoader.ResetSearchBox()
        Dim k As Boolean
        Dim l As SqlDataReader
        Dim bname As String
        Dim bnr As String
        Dim eans As String

        If FormDataLoader.HasMatchingRecord(CLng(lieferscheingrid.SelectedCells(0).Value)) Then
            Exit Sub
        End If
        Try
            ' IsReady stays False while the grid changes and is set True at the end of the
            ' successful path.
            IsReady = False
            k = False
            Dim con As SqlConnection = New SqlConnection()
            Dim builder As SqlConnectionStringBuilder = New SqlConnectionStringBuilder()
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            con.ConnectionString = builder.ConnectionString
            con.Open()
            ' These are the defaults for the new row's article cells when artikel returns no rows.
            bname = StringDecoder.Decode("")
            bnr = StringDecoder.Decode("")
            eans = StringDecoder.Decode("")
            ' A grid already holding 200 rows gets no new row, but the connection is still closed
            ' and the rows are still selected below.
            If lsposgrid.Rows.Count >= 200 Then
                ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Else
                Dim anzcmd As SqlCommand = New SqlCommand("SELECT * FROM artikel", con)
                l = anzcmd.ExecuteReader
                ' Each row read overwrites the three values, so the new row carries the values of
                ' the last artikel row returned. Without ORDER BY, the server decides which row
                ' that is.
                While l.Read
                    bname = CStr(l.Item("artikelnummer"))
                    bnr = CStr(l.Item(StringDecoder.Decode("jŢɯͤ")))
                    eans = CStr(l.Item("beschreibung"))
                End While
                l.Close()
                ' Cell 0 is the id that SaveDeliveryNote uses to choose between update and insert;
                ' it inserts rows whose id is below zero.
                lsposgrid.Rows.Add(StringDecoder.Decode("/İ"), StringDecoder.Decode("0"), bname, bnr, StringDecoder.Decode(""), eans)
                lsposartikelnummercombo.Select()
            End If
            con.Close()

            ' Every row is selected. The k flag makes the grid scroll only to the first row that
            ' the SelectedRows enumeration yields.
            For Each zeile As DataGridViewRow In lsposgrid.Rows
                zeile.Selected = True
            Next

            For Each x As DataGridViewRow In lsposgrid.SelectedRows
                If k = False Then
                    k = True
                    lsposgrid.FirstDisplayedScrollingRowIndex = x.Index
                End If
            Next

            ' The new row exists only in the grid until SaveDeliveryNote writes it.
            lieferscheinspeichernbutton.Visible = True
            IsReady = True
        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The order search opens without blocking, so this form is disabled to keep input on the
    ''' search form.
    ''' </summary>
    Private Sub OpenSearch(sender As Object, e As EventArgs) Handles lsanschriftaendernbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Me.Enabled = False
        My.Forms.OrderSearchForm.Show()

    End Sub

    ''' <summary>
    ''' For each selected delivery note, inserts a rechnung row with fixed status values and today's
    ''' date, then marks the note printed. The tail of the INSERT, which includes the note's first
    ''' cell, comes from StringDecoder. The number processed is shown, and the ribbon counts and
    ''' note list are refreshed.
    ''' </summary>
    Private Sub SaveNewDeliveryNotes(sender As Object, e As EventArgs) Handles lsdruckenbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Dim j As String
        Dim lsinsertedn As Long
        Dim con As SqlConnection = New SqlConnection()
        Try
            lsinsertedn = 0
            Dim builder As SqlConnectionStringBuilder = New SqlConnectionStringBuilder()
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            con.ConnectionString = builder.ConnectionString
            con.Open()
            For Each x As DataGridViewRow In lieferscheingrid.SelectedRows
                ' Counted before the insert, so it includes a note whose statement throws,
                ' although the message is then skipped.
                lsinsertedn += 1
                Dim schreibcmd As New SqlCommand("INSERT INTO rechnung (geschaeft, versandfertig, bezahlt, bezahltebox, rechnungsnummer, rechnungsjahr, ps, Datum, rechnungsart, Kunde) VALUES ('Klarsichthüllen', 'false', 0, 'Ne', '', '', '', '" + Date.Now.ToString.Substring(0, 10) + StringDecoder.Decode("#įȱ̭") + x.Cells(0).Value.ToString + StringDecoder.Decode("("), con)
                j = schreibcmd.ExecuteNonQuery()
                schreibcmd = New SqlCommand("UPDATE lieferschein SET gedruckt = 'True' WHERE idlieferschein = @nr", con)
                schreibcmd.Parameters.AddWithValue("@nr", x.Cells(0).Value)
                j = schreibcmd.ExecuteNonQuery()
            Next

            ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(lsinsertedn.ToString + StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Call FormDataLoader.RefreshRibbonCounts()
            Call FormDataLoader.LoadDeliveryNotes()
        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        Finally
            ' The connection is closed whether the loop finished or threw.
            con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Toggles each selected note's gesperrt flag. A value equal to the string StringDecoder
    ''' returns is written back as 'False', and any other value as 'True'. The note list is reloaded
    ''' afterwards.
    ''' </summary>
    Private Sub UpdateSelectedDeliveryNotes(sender As Object, e As EventArgs) Handles lssperrenbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Dim j As String
        Dim con As SqlConnection = New SqlConnection()
        Try
            Dim builder As SqlConnectionStringBuilder = New SqlConnectionStringBuilder()
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            con.ConnectionString = builder.ConnectionString
            con.Open()
            For Each x As DataGridViewRow In lieferscheingrid.SelectedRows
                ' The flag is read per note, so notes in different states flip independently.
                Dim anzcmd As New SqlCommand("SELECT gesperrt FROM lieferschein WHERE idlieferschein = @nr", con)
                anzcmd.Parameters.AddWithValue("@nr", x.Cells(0).Value)
                Dim schreibcmd As SqlCommand
                If anzcmd.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                    schreibcmd = New SqlCommand("UPDATE lieferschein SET gesperrt = 'False' WHERE idlieferschein = @nr", con)
                Else
                    schreibcmd = New SqlCommand("UPDATE lieferschein SET gesperrt = 'True' WHERE idlieferschein = @nr", con)
                End If
                schreibcmd.Parameters.AddWithValue("@nr", x.Cells(0).Value)
                j = schreibcmd.ExecuteNonQuery()
            Next
            Call FormDataLoader.LoadDeliveryNotes()
        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        Finally
            con.Close()
        End Try
    End Sub

    ''' <summary>
    ''' After a Yes answer, deletes each selected note whose gesperrt differs from the StringDecoder
    ''' value, together with its positions. Notes whose flag equals that value are kept and counted
    ''' in lsdeletedn.
    ''' </summary>
    Private Sub DeleteSelectedDeliveryNotes(sender As Object, e As EventArgs) Handles lsloeschenbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Dim lsdeletedn As Long
        If ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Dim con As SqlConnection = New SqlConnection()
            Try
                lsdeletedn = 0
                Dim j As String
                Dim builder As SqlConnectionStringBuilder = New SqlConnectionStringBuilder()
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password
                con.ConnectionString = builder.ConnectionString
                con.Open()
                For Each x As DataGridViewRow In lieferscheingrid.SelectedRows
                    Dim anzcmd As New SqlCommand("SELECT gesperrt FROM lieferschein WHERE idlieferschein = @nr", con)
                    anzcmd.Parameters.AddWithValue("@nr", x.Cells(0).Value)
                    If anzcmd.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                        lsdeletedn += 1
                    Else
                        ' lsnr references are set to NULL first, then the note's positions are
                        ' deleted, and the note itself last. This order leaves no zefa_anfragetext
                        ' row pointing at a removed note.
                        Dim schreibcmd As New SqlCommand("UPDATE zefa_anfragetext SET lsnr = NULL WHERE lsnr = @nr", con)
                        ' lsnr is matched against the id as text, while the two deletes pass the
                        ' cell value unchanged.
                        schreibcmd.Parameters.AddWithValue("@nr", x.Cells(0).Value.ToString)
                        j = schreibcmd.ExecuteNonQuery()
                        schreibcmd = New SqlCommand("DELETE FROM zefa_anfragetext WHERE idlieferschein = @nr", con)
                        schreibcmd.Parameters.AddWithValue("@nr", x.Cells(0).Value)
                        j = schreibcmd.ExecuteNonQuery()
                        schreibcmd = New SqlCommand("DELETE FROM lieferschein WHERE idlieferschein = @nr", con)
                        schreibcmd.Parameters.AddWithValue("@nr", x.Cells(0).Value)
                        j = schreibcmd.ExecuteNonQuery()
                    End If
                Next
                ' More than one kept note shows the count with a message, exactly one shows a
                ' separate message, and none shows nothing.
                If lsdeletedn > 0 Then
                    If lsdeletedn > 1 Then
                        ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(lsdeletedn.ToString + StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    Else
                        ComponentFactory.Krypton.Toolkit.KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                    End If
                End If
                Call FormDataLoader.LoadDeliveryNotes()
                Call FormDataLoader.LoadOrderGrid()
                Call FormDataLoader.RefreshRibbonCounts()
            Catch ex As Exception
                Call FormDataLoader.ReportError(ex)
            Finally
                con.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves the note selected in lieferscheingrid. It updates the header from the form, deletes
    ''' stored positions missing from lsposgrid, updates rows with a positive id and inserts rows
    ''' with a negative id. Rows with id 0 are written by neither pass.
    ''' </summary>
    Private Sub SaveDeliveryNote(sender As Object, e As EventArgs) Handles lieferscheinspeichernbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Dim j As Integer
        Dim lsneu As Long
        Try
            Dim con As SqlConnection = New SqlConnection()
            ' con2 runs the deletes while the reader on con is still open.
            Dim con2 As SqlConnection = New SqlConnection()
            Dim builder As SqlConnectionStringBuilder = New SqlConnectionStringBuilder()

            lsneu = CLng(lieferscheingrid.SelectedCells(0).Value)

            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            con.ConnectionString = builder.ConnectionString
            con.Open()
            con2.ConnectionString = builder.ConnectionString
            con2.Open()

            Dim sql As String = StringDecoder.Decode("")
            ' anr is the number QueryLongFromText derives from the customer-number label, written
            ' without quotes.
            sql = sql + "UPDATE lieferschein SET anr = " + FormDataLoader.QueryLongFromText(lskundennummerlab.Text).ToString
            sql = sql + ", abgelegt = '" + lsdatumpicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("&")
            ' Replace doubles each single quote, so it's becomes it''s and the text stays inside
            ' its SQL literal.
            sql = sql + ", text = '" + lstexttb.Text.Replace("'", "''") + StringDecoder.Decode("&")
            sql = sql + ", bemerkung = '" + lsbemerkungentb.Text.Replace("'", "''") + StringDecoder.Decode("&")
            sql = sql + " WHERE idlieferschein = " + lsneu.ToString()
            Dim cmd = New SqlCommand(sql, con)
            j = cmd.ExecuteNonQuery()

            cmd = New SqlCommand("SELECT * FROM zefa_anfragetext WHERE idlieferschein = @nr", con)
            cmd.Parameters.AddWithValue("@nr", lsneu)
            Dim dr = cmd.ExecuteReader
            Dim lsposinlist As Boolean
            ' A stored position is kept only if some grid row's first cell equals its key column;
            ' otherwise it is deleted through con2.
            While dr.Read()
                lsposinlist = False
                For Each x As DataGridViewRow In lsposgrid.Rows
                    If CLng(x.Cells(0).Value) = dr(StringDecoder.Decode("kť")) Then
                        lsposinlist = True
                    End If
                Next
                If lsposinlist = False Then
                    Dim delcmd As New SqlCommand("DELETE FROM zefa_anfragetext WHERE id = " + dr(StringDecoder.Decode("kť")).ToString, con2)
                    j = delcmd.ExecuteNonQuery()
                End If
            End While
            dr.Close()

            For Each x As DataGridViewRow In lsposgrid.Rows
                Dim idli As Long
                idli = CLng(x.Cells(0).Value)
                If idli > 0 Then
                    sql = StringDecoder.Decode("")
                    ' menge goes in without quotes, so SQL reads cell 1's text, after
                    ' ReplaceDashesWithSlash, as a number.
                    sql = sql + "UPDATE zefa_anfragetext SET menge = " + FormDataLoader.ReplaceDashesWithSlash(x.Cells(1).Value.ToString)
                    sql = sql + ", artikelnummer = '" + x.Cells(2).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    sql = sql + ", name = '" + x.Cells(3).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    sql = sql + ", beschreibung = '" + x.Cells(5).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    sql = sql + " WHERE id = " + idli.ToString
                    cmd = New SqlCommand(sql, con)
                    j = cmd.ExecuteNonQuery()
                End If
            Next

            ' Inserts run after the deletion pass, so new rows cannot be removed by it.
            For Each x As DataGridViewRow In lsposgrid.Rows
                Dim idli As Long
                idli = CLng(x.Cells(0).Value)
                If idli < 0 Then
                    sql = "INSERT INTO zefa_anfragetext (menge, artikelnummer, name, beschreibung, idlieferschein) VALUES ("
                    sql += FormDataLoader.ReplaceDashesWithSlash(x.Cells(1).Value.ToString)
                    sql = sql + StringDecoder.Decode(".Ħ") + x.Cells(2).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    sql = sql + StringDecoder.Decode(".Ħ") + x.Cells(3).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    ' idlieferschein is set to lsneu, so the inserted position belongs to the note
                    ' being saved.
                    sql = sql + StringDecoder.Decode(".Ħ") + x.Cells(5).Value.ToString.Replace("'", "''") + StringDecoder.Decode("%ĭ") + lsneu.ToString + StringDecoder.Decode("(")
                    cmd = New SqlCommand(sql, con)
                    j = cmd.ExecuteNonQuery()
                End If
            Next
            con.Close()
            con2.Close()
            Call FormDataLoader.LoadDeliveryNotes()
            ' The reload replaces the rows, so the saved note is found by its first cell and made
            ' the only selected row.
            For Each x As DataGridViewRow In lieferscheingrid.Rows
                If CLng(x.Cells(0).Value) = lsneu Then
                    x.Selected = True
                Else
                    x.Selected = False
                End If
            Next
            lieferscheinspeichernbutton.Visible = False
        Catch ex As Exception
            Call FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
