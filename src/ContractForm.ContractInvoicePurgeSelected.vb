' Runs a confirmed batch of database commands for each row selected in the grid, then refreshes
' the form. For each row it reads records keyed by the row's first cell, updates twelve
' month-numbered values per qualifying record and logs any scalar result. It then runs two more
' commands for that row. Auto-refresh and readiness are turned off for the whole batch and
' restored afterwards, even when an exception is reported.
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    Private Sub PurgeSelectedRows(sender As Object, e As EventArgs) Handles KryptonButton67.Click
        FormDataLoader.ResetSearchBox()
        ' Nothing runs unless the user answers Yes; the search box is reset either way.
        If KryptonMessageBox.Show(StringDecoder.Decode("￬✰"), StringDecoder.Decode("✆★✲"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
            AutoRefresh = False
            IsReady = False
            Try
                Dim readConnection As New SqlConnection
                ' A second connection is needed because the open data reader occupies the read
                ' connection while the update commands run.
                Dim writeConnection As New SqlConnection
                Dim connectionBuilder As New SqlConnectionStringBuilder
                connectionBuilder.DataSource = ServerName
                connectionBuilder.InitialCatalog = DatabaseName
                connectionBuilder.IntegratedSecurity = False
                connectionBuilder.UserID = UserName
                connectionBuilder.Password = Password
                readConnection.ConnectionString = connectionBuilder.ConnectionString
                readConnection.Open()
                writeConnection.ConnectionString = connectionBuilder.ConnectionString
                writeConnection.Open()
                For Each row As DataGridViewRow In Me.fakrgautogrid.SelectedRows
                    Dim rowId As Long
                    Dim monthText As String
                    Dim itemId As Long
                    Dim referenceId As Long
                    Dim command As SqlCommand
                    Dim updateCommand As SqlCommand
                    Dim result As String
                    Dim reader As SqlDataReader
                    ' The first cell of each selected row supplies the key used by every command
                    ' for that row.
                    rowId = row.Cells(0).Value
                    command = New SqlCommand(StringDecoder.Decode("Ŝ鿁㉨⳻䓁ጥ⦻ꎀ兞ꎷ螮㎼㶺䒀硆ᝎ꒳") & rowId, readConnection)
                    reader = command.ExecuteReader
                    While reader.Read
                        ' Records where this column is null are skipped entirely, so they trigger
                        ' no monthly updates or log entries.
                        If Not IsDBNull(reader(StringDecoder.Decode("嚝㷤㹓䟾㰲瞡䵣盙❜黠㥦ꆯ"))) Then
                            itemId = reader(StringDecoder.Decode("厑흹㏣蕹嬑闤僑"))
                            referenceId = reader(StringDecoder.Decode("傎ꞏ儼"))
                            For i As Integer = 1 To 12
                                monthText = i
                                ' Months 1 to 9 get a prefix and 10 to 12 do not, so i = 3 becomes
                                ' the prefix plus "3" while i = 11 stays "11".
                                If monthText.Length = 1 Then monthText = StringDecoder.Decode("⃗") & monthText
                                updateCommand = New SqlCommand(StringDecoder.Decode("兦ꎂ") & monthText & StringDecoder.Decode("") & monthText & StringDecoder.Decode("❮㈲幟Ἒ墀") & referenceId & StringDecoder.Decode("俩僕厹") & itemId, writeConnection)
                                result = updateCommand.ExecuteNonQuery
                                updateCommand = New SqlCommand(StringDecoder.Decode("哖") & monthText & StringDecoder.Decode("❮㈲幟Ἒ墀") & referenceId & StringDecoder.Decode("俩僕厹") & itemId, writeConnection)
                                If IsNothing(updateCommand.ExecuteScalar) = False Then
                                    ' The scalar command is executed a second time here to build
                                    ' the log text.
                                    FormDataLoader.InsertLogEntry(StringDecoder.Decode("亊") & updateCommand.ExecuteScalar.ToString & StringDecoder.Decode("㖊"))
                                End If
                            Next
                        End If
                    End While
                    ' The reader must be closed before the read connection can run the two
                    ' commands below.
                    reader.Close()
                    command = New SqlCommand(StringDecoder.Decode("Ŝ鿁㈈⳻") & rowId, readConnection)
                    result = command.ExecuteNonQuery
                    command = New SqlCommand(StringDecoder.Decode("Ġ鿁㈒⳻") & rowId, readConnection)
                    result = command.ExecuteNonQuery
                Next
                writeConnection.Close()
                readConnection.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try

            ' These run after the Try block, so the form is reloaded and the flags are restored
            ' even when an error was reported.
            FormDataLoader.RefreshRibbonCounts()
            FormDataLoader.InitializeInvoiceForms()
            AutoRefresh = True
            IsReady = True
        End If
    End Sub

End Class
