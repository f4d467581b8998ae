Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Data.Common
Imports ComponentFactory.Krypton.Toolkit

Partial Module FormDataLoader

    ''' <summary>
    ''' True only for exactly five characters, each comparing between "1" and "8" as a string;
    ''' "12345" passes and "12390" fails at "9". The loop checks every position without stopping
    ''' early, and a Nothing code throws on .Length.
    ''' </summary>
    Function IsValidCode(code As String) As Boolean

        IsValidCode = True

        If code.Length <> 5 Then
            IsValidCode = False
        Else
            For index As Long = 0 To 4

                If code.Substring(index, 1) < "1" Or code.Substring(index, 1) > "8" Then
                    IsValidCode = False
                End If

            Next
        End If


    End Function

    ''' <summary>
    ''' Deletes [2] rows belonging to other issues and reloads zebugrid from [1]. It then counts the
    ''' bundzettelgrid customers per two-character postcode prefix into column 2 and records each
    ''' customer with no matching prefix in [2] for the current issue. Finally, column 3 becomes the
    ''' number of bundles each count needs.
    ''' </summary>
    Sub RefreshGridFromDatabase()
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            Dim result As String
            Dim command As New SqlCommand("DELETE FROM [2] WHERE pAusgabe <> " + My.Forms.ContractForm.CurrentIssue.ToString, connection)
            result = command.ExecuteNonQuery
            'inventar auffüllen
            command = New SqlCommand("SELECT * FROM [1]", connection)
            Dim reader As SqlDataReader = command.ExecuteReader
            My.Forms.ContractForm.zebugrid.Rows.Clear()
            While reader.Read()
                ' Columns 2 and 3 start at 0.0 and are filled by the loops below.
                My.Forms.ContractForm.zebugrid.Rows.Add(reader("aExemplarID"), reader("oSortiment"), 0.0, 0.0, reader("oBundwert"), reader("pBundwert"))

            End While
            reader.Close()
            For Each bundleRow As DataGridViewRow In My.Forms.ContractForm.bundzettelgrid.Rows
                command = New SqlCommand("SELECT plz FROM rechnung WHERE geschaeft = 'Bundzettel' AND Kunde = " + bundleRow.Cells(0).Value.ToString, connection)
                ' Takes the first two characters of the postcode on the customer's 'Bundzettel'
                ' invoice. No row gives Nothing and a postcode shorter than two characters throws;
                ' either case sends the rest of the refresh to ReportError.
                result = command.ExecuteScalar.ToString.Substring(0, 2)
                Dim found As Boolean = False
                For Each gridRow As DataGridViewRow In My.Forms.ContractForm.zebugrid.Rows
                    ' Every row whose aExemplarID starts with the same two characters is
                    ' incremented, so a prefix shared by several rows counts the customer in each.
                    If gridRow.Cells(0).Value.ToString.Substring(0, 2) = result Then
                        gridRow.Cells(2).Value += 1
                        found = True
                    End If
                Next
                If found = False Then
                    command = New SqlCommand("INSERT INTO [2] (aExemplarID, pAusgabe) VALUES (" + bundleRow.Cells(0).Value.ToString + StringDecoder.Decode("-") + My.Forms.ContractForm.CurrentIssue.ToString + StringDecoder.Decode("("), connection)
                    result = command.ExecuteNonQuery
                End If

            Next
            For Each row As DataGridViewRow In My.Forms.ContractForm.zebugrid.Rows
                If CInt(row.Cells(2).Value) = 0 Then
                    row.Cells(3).Value = 0.0
                Else
                    ' The count is divided by the copies per bundle and rounded up; 23 with a box
                    ' value of 10 gives 3. A non-numeric box makes CInt throw.
                    row.Cells(3).Value = CDbl(Math.Ceiling(row.Cells(2).Value / CInt(My.Forms.ContractForm.bundexemplarebox.Text)))
                End If
            Next

            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when barcode labels, receipt slips and receipt list are all flagged as printed and
    ''' the user answers Yes. It then removes each bundzettelgrid customer from [2] by parameter,
    ''' clears [1] once [2] is empty, and reloads the grids and ribbon counts.
    ''' </summary>
    Sub ConfirmAndPostBundles()

        If My.Forms.ContractForm.BarcodeLabelsPrinted = True And My.Forms.ContractForm.ReceiptSlipsPrinted = True And My.Forms.ContractForm.ReceiptListPrinted = True Then
            If KryptonMessageBox.Show("Bundzettel löschen?", "!", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Try

                    Dim connection As New SqlConnection
                    Dim builder As New SqlConnectionStringBuilder
                    builder.DataSource = My.Forms.ContractForm.ServerName
                    builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
                    builder.IntegratedSecurity = False
                    builder.UserID = My.Forms.ContractForm.UserName
                    builder.Password = My.Forms.ContractForm.Password

                    connection.ConnectionString = builder.ConnectionString
                    connection.Open()
                    Dim result As String
                    For Each bundleRow As DataGridViewRow In My.Forms.ContractForm.bundzettelgrid.Rows
                        Dim deleteCommand As New SqlCommand("Delete from [2] where aExemplarID = @id", connection)
                        deleteCommand.Parameters.AddWithValue("@id", CStr(bundleRow.Cells(0).Value))
                        result = deleteCommand.ExecuteNonQuery
                    Next
                    Dim countCommand As New SqlCommand("Select Count(*) from [2]", connection)
                    ' [1] is cleared only when no row at all is left in [2], so customers from
                    ' other bundles keep the data in [1] alive.
                    If countCommand.ExecuteScalar = 0 Then
                        Dim clearCommand As New SqlCommand("Delete from [1]", connection)
                        result = clearCommand.ExecuteNonQuery
                    End If

                    connection.Close()
                    LoadDocumentGrids()
                    RefreshRibbonCounts()

                Catch ex As Exception
                    ReportError(ex)
                End Try
            End If
        End If


    End Sub

End Module
