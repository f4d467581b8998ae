Imports ComponentFactory.Krypton.Toolkit
Imports System.Data.SqlClient
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp

Partial Module FormDataLoader
    ''' <summary>
    ''' Rebuilds the review grid from every vertrag_pruefung row in id order and sets a read-state
    ''' icon and a level icon for each row. After the Try block it enables or disables the six
    ''' action buttons by row count, and it does this even when loading failed.
    ''' </summary>
    Sub LoadReviewRows()
        Try
            Dim con As New SqlConnection()
            Dim constringbuilder As New SqlConnectionStringBuilder()
            constringbuilder.DataSource = My.Forms.ContractForm.ServerName
            constringbuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            constringbuilder.IntegratedSecurity = False
            constringbuilder.UserID = My.Forms.ContractForm.UserName
            constringbuilder.Password = My.Forms.ContractForm.Password
            con.ConnectionString = constringbuilder.ConnectionString
            con.Open()
            ' The grid is cleared only after the connection opens, so a failed connection leaves
            ' the previous rows and the buttons follow those rows.
            My.Forms.ContractForm.vertragspruefungsgrid.Rows.Clear()
            Dim sql As String = "SELECT * FROM vertrag_pruefung ORDER BY vertrag_pruefung_id"
            Dim cmd As New SqlCommand(sql, con)

            Dim reader As SqlDataReader
            reader = cmd.ExecuteReader()
            Do While reader.Read()
                My.Forms.ContractForm.vertragspruefungsgrid.Rows.Add(reader.Item("id").ToString)
                ' Rows.Add appends, so the new row sits at Count - 1; for example, the third row
                ' read gets index 2.
                Dim rowid As Long = My.Forms.ContractForm.vertragspruefungsgrid.Rows.Count - 1
                ' A "Ja" value shows the NULL resource (no marker); any other value shows the
                ' star, which marks the message as unread.
                If reader.Item("gelesen") = "Ja" Then
                    My.Forms.ContractForm.vertragspruefungsgrid.Rows(rowid).Cells(1).Value = App.Resources.Resources2.NULL
                Else
                    My.Forms.ContractForm.vertragspruefungsgrid.Rows(rowid).Cells(1).Value = App.Resources.Resources2.star
                End If

                ' Levels 1 to 5 each map to one icon; SyncInvoices writes 1 (Ablauf,
                ' Rechnungslegung), 2 (Rechnung) and 3 (Verlängerung). Any other level leaves cell
                ' 2 empty.
                Select Case reader.Item("level")
                    Case 1
                        My.Forms.ContractForm.vertragspruefungsgrid.Rows(rowid).Cells(2).Value = App.Resources.Resources2.cancel
                    Case 2
                        My.Forms.ContractForm.vertragspruefungsgrid.Rows(rowid).Cells(2).Value = App.Resources.Resources2.tick
                    Case 3
                        My.Forms.ContractForm.vertragspruefungsgrid.Rows(rowid).Cells(2).Value = App.Resources.Resources2.note_go
                    Case 4
                        My.Forms.ContractForm.vertragspruefungsgrid.Rows(rowid).Cells(2).Value = App.Resources.Resources2.kasseklein
                    Case 5
                        My.Forms.ContractForm.vertragspruefungsgrid.Rows(rowid).Cells(2).Value = App.Resources.Resources2.page_white_text_small
                End Select
                My.Forms.ContractForm.vertragspruefungsgrid.Rows(rowid).Cells(3).Value = reader.Item("art")
                My.Forms.ContractForm.vertragspruefungsgrid.Rows(rowid).Cells(4).Value = reader.Item("text")
            Loop
            ' Reader and connection are closed only on the success path; an exception skips both
            ' lines and goes straight to the message box.
            reader.Close()
            con.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        ' Runs after the Try block in every case. If nothing loads, RowCount is 0 and all six
        ' buttons are disabled.
        My.Forms.ContractForm.vertragspruefungsgrid.Select()
        If My.Forms.ContractForm.vertragspruefungsgrid.RowCount > 0 Then
            My.Forms.ContractForm.vpdruckenbutton.Enabled = True
            My.Forms.ContractForm.vpgelesenbutton.Enabled = True
            My.Forms.ContractForm.vploeschenbutton.Enabled = True
            My.Forms.ContractForm.KryptonButton74.Enabled = True
            My.Forms.ContractForm.KryptonButton75.Enabled = True
            My.Forms.ContractForm.KryptonButton76.Enabled = True
        Else
            My.Forms.ContractForm.vpdruckenbutton.Enabled = False
            My.Forms.ContractForm.vpgelesenbutton.Enabled = False
            My.Forms.ContractForm.vploeschenbutton.Enabled = False
            My.Forms.ContractForm.KryptonButton74.Enabled = False
            My.Forms.ContractForm.KryptonButton75.Enabled = False
            My.Forms.ContractForm.KryptonButton76.Enabled = False
        End If
    End Sub
End Module
