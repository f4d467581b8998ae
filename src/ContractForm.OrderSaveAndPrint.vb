Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the order selected in auftragsgrid in four steps. It updates the header row, deletes
    ''' stored positions whose id no longer appears in abposgrid, updates grid rows with a positive
    ''' id, and inserts grid rows with a negative id. Any exception ends the save at that point and
    ''' goes to ReportError, and the save button stays visible.
    ''' </summary>
    Private Sub SaveOrder(ByVal as1 As System.Object, ByVal by1 As System.EventArgs) Handles auftragspeichernbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            ' Two connections are opened because the DELETE statements run while a reader is still
            ' open on con1. A SqlConnection cannot run a second command while it has an open
            ' reader unless multiple active result sets are enabled.
            Dim con1, con2 As New SqlConnection
            Dim sql1 As String
            Dim sqlcmd1, sqlcmd2 As SqlCommand
            Dim consb As New SqlConnectionStringBuilder

            ' The first selected cell of auftragsgrid is taken as the order id. It is the key in
            ' every WHERE clause below, the anr of inserted positions, and the value used to
            ' select the row again after the reload.
            Dim cid As Long = auftragsgrid.SelectedCells(0).Value
            consb.DataSource = ServerName
            consb.InitialCatalog = DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = UserName
            consb.Password = Password

            con1.ConnectionString = consb.ConnectionString
            con1.Open()

            con2.ConnectionString = consb.ConnectionString
            con2.Open()
            sql1 = "UPDATE zefa_anfragekopf SET"
            sql1 = sql1 + " nr = " + FormDataLoader.ExecuteLongQuery(abkundennummerlab.Text).ToString
            ' Substring(0, 10) keeps the first ten characters of the picker value in the current
            ' culture's format. It throws if that string is shorter than ten characters.
            sql1 = sql1 + ", abtim = '" + abdatumpicker.Value.ToString.Substring(0, 10) + StringDecoder.Decode("&")
            sql1 = sql1 + ", text = '" + abtexttb.Text + StringDecoder.Decode("&")
            sql1 = sql1 + ", bemerkung = '" + abbemerkungentb.Text + StringDecoder.Decode("&")


            ' With the no-discount radio checked, both discount fields are written as zero and the
            ' two text boxes are ignored.
            If abkeinskontoradio.Checked = True Then
                sql1 = sql1 + ", skontoprozent = 0, skontotage = 0"
            Else
                sql1 = sql1 + ", skontoprozent = " + FormDataLoader.ReplaceDashesWithSlash(abskontoprozenttb.Text) + ", skontotage = " + abskontotagetb.Text
            End If

            sql1 = sql1 + " WHERE anr = " + cid.ToString
            sqlcmd1 = New SqlCommand(sql1, con1)
            sql1 = sqlcmd1.ExecuteNonQuery.ToString

            ' Every stored position of this order is read so that it can be checked against the
            ' grid.
            sqlcmd2 = New SqlCommand("SELECT * FROM zefa_anfragetext WHERE anr = " & cid, con1)
            Dim dtr As SqlDataReader = sqlcmd2.ExecuteReader
            While dtr.Read = True

                Dim gefunden As Boolean = False


                ' A stored position counts as found if any grid row has the same id in cell 0.
                ' CLng throws on a cell that is not numeric, and that aborts the save.
                For Each row As DataGridViewRow In abposgrid.Rows
                    If CLng(row.Cells(0).Value) = dtr(StringDecoder.Decode("kť")) Then
                        gefunden = True
                    End If
                Next
                ' A stored position with no matching grid row is deleted on con2, because con1 is
                ' busy with the open reader.
                If gefunden = False Then
                    Dim sqlcmd3 As SqlCommand = New SqlCommand("DELETE FROM zefa_anfragetext WHERE id = " + dtr(StringDecoder.Decode("kť")).ToString, con2)
                    sql1 = sqlcmd3.ExecuteNonQuery.ToString
                End If
            End While


            ' The reader must be closed before con1 can run the UPDATE and INSERT commands below.
            dtr.Close()

            ' Only rows with a positive id are updated. A row whose cell 0 is 0 is neither updated
            ' nor inserted.
            For Each row As DataGridViewRow In abposgrid.Rows
                Dim rowid As Long = row.Cells(0).Value
                If rowid > 0 Then
                    sql1 = "UPDATE zefa_anfragetext SET"
                    sql1 = sql1 + " menge = " + FormDataLoader.ReplaceDashesWithSlash(row.Cells(1).Value.ToString)
                    sql1 = sql1 + ", artikelnummer = '" + row.Cells(2).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    sql1 = sql1 + ", name = '" + row.Cells(3).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    sql1 = sql1 + ", beschreibung = '" + row.Cells(7).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    sql1 = sql1 + ", mwst = " + FormDataLoader.ReplaceDashesWithSlash(row.Cells(8).Value.ToString)
                    sql1 = sql1 + ", rabatt3 = " + FormDataLoader.ReplaceDashesWithSlash(row.Cells(9).Value.ToString)
                    sql1 = sql1 + ", rabatt1 = " + FormDataLoader.ReplaceDashesWithSlash(row.Cells(10).Value.ToString)
                    sql1 = sql1 + ", rabatt2 = " + FormDataLoader.ReplaceDashesWithSlash(row.Cells(11).Value.ToString)
                    sql1 = sql1 + ", preis = " + FormDataLoader.ReplaceDashesWithSlash(row.Cells(12).Value.ToString)
                    sql1 = sql1 + " WHERE id = " + rowid.ToString

                    sqlcmd1 = New SqlCommand(sql1, con1)
                    sql1 = sqlcmd1.ExecuteNonQuery.ToString
                End If

            Next

            ' A negative id marks a position that is not yet stored. The value order of the INSERT
            ' follows cells 1, 2, 3, 7, 8, 9, 10, 11 and 12, then the order id.
            For Each row As DataGridViewRow In abposgrid.Rows
                Dim rowid As Long = row.Cells(0).Value
                If rowid < 0 Then

                    sql1 = "INSERT INTO zefa_anfragetext (menge, artikelnummer, name, beschreibung, mwst, rabatt3, rabatt1, rabatt2, preis, anr) VALUES ("
                    sql1 = sql1 + FormDataLoader.ReplaceDashesWithSlash(row.Cells(1).Value.ToString)
                    sql1 = sql1 + StringDecoder.Decode(".Ħ") + row.Cells(2).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    sql1 = sql1 + StringDecoder.Decode(".Ħ") + row.Cells(3).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    sql1 = sql1 + StringDecoder.Decode(".Ħ") + row.Cells(7).Value.ToString.Replace("'", "''") + StringDecoder.Decode("&")
                    sql1 = sql1 + StringDecoder.Decode("-") + FormDataLoader.ReplaceDashesWithSlash(row.Cells(8).Value.ToString)
                    sql1 = sql1 + StringDecoder.Decode("-") + FormDataLoader.ReplaceDashesWithSlash(row.Cells(9).Value.ToString)
                    sql1 = sql1 + StringDecoder.Decode("-") + FormDataLoader.ReplaceDashesWithSlash(row.Cells(10).Value.ToString)
                    sql1 = sql1 + StringDecoder.Decode("-") + FormDataLoader.ReplaceDashesWithSlash(row.Cells(11).Value.ToString)
                    sql1 = sql1 + StringDecoder.Decode("-") + FormDataLoader.ReplaceDashesWithSlash(row.Cells(12).Value.ToString)
                    sql1 = sql1 + StringDecoder.Decode("-") + cid.ToString + StringDecoder.Decode("(")

                    sqlcmd1 = New SqlCommand(sql1, con1)

                    sql1 = sqlcmd1.ExecuteNonQuery.ToString
                End If
            Next
            con1.Close()

            ' The reload replaces the grid rows, so the saved order is selected again by comparing
            ' cell 0 with cid. This selection change runs OnOrderGridSelectionChanged.
            FormDataLoader.LoadOrderGrid()
            For Each row2 As DataGridViewRow In auftragsgrid.Rows

                If CLng(row2.Cells(0).Value) = cid Then
                    row2.Selected = True
                Else
                    row2.Selected = False
                End If
            Next
            ' The button is hidden only after every statement has succeeded.
            auftragspeichernbutton.Visible = False

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Inserts one rechnung row for each selected order, using fixed literal values and the order's
    ''' cell 0 as the last value. It then shows the number of rows inserted and refreshes the ribbon
    ''' counts.
    ''' </summary>
    Private Sub SendOrderMessages(ByVal as1 As System.Object, ByVal by1 As System.EventArgs) Handles abdruckenbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim an As Long = 0
            Dim con1 As New SqlConnection
            Dim sql1 As String
            Dim sqlcmd1 As SqlCommand

            Dim consb As New SqlConnectionStringBuilder
            consb.DataSource = ServerName
            consb.InitialCatalog = DatabaseName
            consb.IntegratedSecurity = False
            consb.UserID = UserName
            consb.Password = Password
            con1.ConnectionString = consb.ConnectionString
            con1.Open()

            For Each row2 As DataGridViewRow In auftragsgrid.SelectedRows
                an = an + 1
                ' The date is the first ten characters of Date.Now in the current culture's
                ' format, cut in the same way as in SaveOrder.
                sql1 = "INSERT INTO rechnung (geschaeft, versandfertig, bezahlt, bezahltebox, rechnungsnummer, rechnungsjahr, ps, Datum, rechnungsart, Kunde) VALUES ('Laufzettel', 'false', 0, 'Ne', '', '', '', '" + Date.Now.ToString.Substring(0, 10) + StringDecoder.Decode("#įȶ̭") + row2.Cells(0).Value.ToString + StringDecoder.Decode("(")
                sqlcmd1 = New SqlCommand(sql1, con1)
                sql1 = sqlcmd1.ExecuteNonQuery.ToString
            Next


            ' Exactly one insert shows the first message. Any other count, including 0 when no row
            ' is selected, shows the count followed by the second text.
            If an = 1 Then
                KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Else
                KryptonMessageBox.Show(an.ToString + StringDecoder.Decode(" "), StringDecoder.Decode("!"), MessageBoxButtons.OK)

            End If
            FormDataLoader.RefreshRibbonCounts()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub
End Class
