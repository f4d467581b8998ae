Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits Form

    ''' <summary>
    ''' Exports every dud row of the current BatchId as colon-separated text lines into LineBuffer,
    ''' lets the user choose a file, saves it and then deletes the exported rows. Any exception goes
    ''' to FormDataLoader.ReportError, so a failure before the save leaves the rows in the table.
    ''' </summary>
    Private Sub ExportClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CsvExportButton.Click
        ' Search box and report filters are reset before anything is read from the database.
        FormDataLoader.ResetSearchBox()
        FormDataLoader.ApplyReportFilters()

        Try
            Dim cntd As Integer
            Dim command As SqlClient.SqlCommand
            Dim connection As New SqlClient.SqlConnection
            Dim secondConnection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim sqlText As String = ""
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            secondConnection.ConnectionString = builder.ConnectionString
            secondConnection.Open()
            ' This count decides between the "no data" message and the export, and it is shown
            ' again as the number of transferred records.
            command = New SqlCommand("select count(*) from dud where verid = " & BatchId.ToString, connection)
            Dim dudType As String
            cntd = command.ExecuteScalar
            ' With zero rows nothing is written, saved or deleted.
            If cntd = 0 Then
                KryptonMessageBox.Show("Keine Daten vorhanden zur Übertragung.", "Achtung!", MessageBoxButtons.OK)
            Else
                ' ExecuteScalar returns Nothing when no VERTRAGART row has defsw 'P'; CType then
                ' yields Nothing, and the header line is written without a suffix.
                command = New SqlCommand("SELECT DuD FROM VERTRAGART where defsw='P'", connection)
                dudType = CType(command.ExecuteScalar, String)
                ' Slot 1 holds the header, so data rows start at slot 2; LineCount is raised
                ' before each row is written and always names the last filled slot.
                LineBuffer.LineCount = 1
                LineBuffer.Lines(1) = "###BSB 2053P mit Lastgang" + dudType
                ' Ordering by vertragnr, then id, then zpkt fixes the order of the exported lines.
                sqlText = "select * from dud where verid = " & BatchId.ToString & " and verid = " & BatchId.ToString & " order by vertragnr ASC, id ASC, vertragnr ASC, id ASC, zpkt"
                command = New SqlCommand(sqlText, connection)
                Dim reader As SqlDataReader
                reader = command.ExecuteReader()
                ' Each row becomes one line built by appending fields in a fixed order; text
                ' fields pass through FormDataLoader.RemoveColons and are followed by ':', except
                ' the last field.
                Do While reader.Read()
                    LineBuffer.LineCount = LineBuffer.LineCount + 1
                    ' CType to String throws InvalidCastException on a DBNull column, which ends
                    ' the whole export in the Catch block before any file is saved or any row
                    ' deleted.
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("vertragnr"), String)) + ":"
                    ' The contract type code is translated: L becomes S, V becomes L and A becomes
                    ' K, while P, G and W are kept; any other value writes a colon instead of a
                    ' letter.
                    Select Case reader("vertragart")
                        Case "L"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "S"
                        Case "V"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "L"
                        Case "A"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "K"
                        Case "P"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "P"
                        Case "G"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "G"
                        Case "W"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "W"
                        Case Else
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + ":"
                    End Select
                    ' After the type code, the remaining columns follow in the order the exported
                    ' line format expects.
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("zpkt"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("mlid"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("meidi"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("mzkid"), String)) + ":"
                    ' Two further columns are read under names that StringDecoder.Decode produces
                    ' at run time, and they are appended the same way.
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader(StringDecoder.Decode("sŮɻ")), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader(StringDecoder.Decode("lŰɵ")), String)) + ":"
                    ' mwkid gets the same code translation as vertragart above, including the
                    ' colon for unknown values.
                    Select Case reader("mwkid")
                        Case "L"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "S"
                        Case "V"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "L"
                        Case "A"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "K"
                        Case "P"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "P"
                        Case "G"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "G"
                        Case "W"
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "W"
                        Case Else
                            LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + ":"
                    End Select
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("mtp"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("muidi"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("muidtype"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("zkid"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("dia"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("verbrauchw"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("verbrauchb"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("verbrauchs1"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("verbrauchs2"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("messeinrichtung"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("wandlerfaktor"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("kundenname"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("strasse"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("ortsteil"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("plz"), String)) + ":"
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("ort"), String)) + ":"
                    ' The date is formatted with the current culture and cut to its first ten
                    ' characters, so a value shown as "dd.MM.yyyy hh:mm:ss" keeps only
                    ' "dd.MM.yyyy"; a string shorter than ten characters makes Substring throw.
                    LineBuffer.Lines(LineBuffer.LineCount) &= CType(reader("ableseZeitpunktNeu"), DateTime).ToString.Substring(0, 10) & ":"
                    LineBuffer.Lines(LineBuffer.LineCount) &= CType(reader("ableseZeitpunktAlt"), DateTime).ToString.Substring(0, 10) & ":"
                    ' lastGang, TP1 and TP2 are written as True when they equal the fixed marker
                    ' literal and as False for any other value.
                    If reader("lastGang") = "Patush" Then
                        LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "True"
                    Else
                        LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "False"
                    End If
                    If reader("TP1") = "Patush" Then
                        LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "True"
                    Else
                        LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "False"
                    End If
                    If reader("TP2") = "Patush" Then
                        LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "True"
                    Else
                        LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + "False"
                    End If

                    ' The last field gets no trailing colon, so each line ends with this value.
                    LineBuffer.Lines(LineBuffer.LineCount) = LineBuffer.Lines(LineBuffer.LineCount) + FormDataLoader.RemoveColons(CType(reader("xx"), String))
                Loop
                ' The reader has to be closed before the delete below can run on the same
                ' connection.
                reader.Close()

                Dim saveFileDialog As New SaveFileDialog()
                saveFileDialog.Filter = ""
                ' Cancelling the dialog skips both saving and deleting, so the same batch can be
                ' exported again later.
                If saveFileDialog.ShowDialog() = DialogResult.OK Then
                    LineBuffer.SaveLines(saveFileDialog.FileName)

                    ' The reported number is cntd from the initial count query, not a count of the
                    ' lines written.
                    KryptonMessageBox.Show(cntd.ToString & " Datenätze übertragen!", "Achtung!", MessageBoxButtons.OK)
                    ' Rows are removed only after SaveLines has returned without an exception, so
                    ' a failed save leaves them in place.
                    command = New SqlCommand("delete from dud where verid = " & BatchId.ToString, connection)
                    sqlText = CType(command.ExecuteNonQuery, String)
                End If
            End If
            connection.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
