Imports ComponentFactory.Krypton.Toolkit
Imports System.Data.SqlClient
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp

Partial Module FormDataLoader
    Sub LoadReviewRows()
        Try
            Dim con As New SqlConnection()
            Dim constringbuilder As New SqlConnectionStringBuilder()
            constringbuilder.DataSource = My.Forms.zeefaktur.DatabaseServer
            constringbuilder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            constringbuilder.IntegratedSecurity = False
            constringbuilder.UserID = My.Forms.zeefaktur.DatabaseUser
            constringbuilder.Password = My.Forms.zeefaktur.DatabasePassword
            con.ConnectionString = constringbuilder.ConnectionString
            con.Open()
            My.Forms.zeefaktur.vertragspruefungsgrid.Rows.Clear()
            Dim sql As String = ""
            Dim cmd As New SqlCommand(sql, con)

            Dim reader As SqlDataReader
            reader = cmd.ExecuteReader()
            Do While reader.Read()
                My.Forms.zeefaktur.vertragspruefungsgrid.Rows.Add(reader.Item("id").ToString)
                Dim rowid As Long = My.Forms.zeefaktur.vertragspruefungsgrid.Rows.Count - 1
                If reader.Item("gelesen") = "Pűɷͤ" Then
                    My.Forms.zeefaktur.vertragspruefungsgrid.Rows(rowid).Cells(1).Value = My.Resources.Resources2.NULL
                Else
                    My.Forms.zeefaktur.vertragspruefungsgrid.Rows(rowid).Cells(1).Value = My.Resources.Resources2.star
                End If

                Select Case reader.Item("level")
                    Case 1
                        My.Forms.zeefaktur.vertragspruefungsgrid.Rows(rowid).Cells(2).Value = My.Resources.Resources2.cancel
                    Case 2
                        My.Forms.zeefaktur.vertragspruefungsgrid.Rows(rowid).Cells(2).Value = My.Resources.Resources2.tick
                    Case 3
                        My.Forms.zeefaktur.vertragspruefungsgrid.Rows(rowid).Cells(2).Value = My.Resources.Resources2.note_go
                    Case 4
                        My.Forms.zeefaktur.vertragspruefungsgrid.Rows(rowid).Cells(2).Value = My.Resources.Resources2.kasseklein
                    Case 5
                        My.Forms.zeefaktur.vertragspruefungsgrid.Rows(rowid).Cells(2).Value = My.Resources.Resources2.page_white_text_small
                End Select
                My.Forms.zeefaktur.vertragspruefungsgrid.Rows(rowid).Cells(3).Value = reader.Item("art")
                My.Forms.zeefaktur.vertragspruefungsgrid.Rows(rowid).Cells(4).Value = reader.Item("text")
            Loop
            reader.Close()
            con.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        My.Forms.zeefaktur.vertragspruefungsgrid.Select()
        If My.Forms.zeefaktur.vertragspruefungsgrid.RowCount > 0 Then
            My.Forms.zeefaktur.vpdruckenbutton.Enabled = True
            My.Forms.zeefaktur.vpgelesenbutton.Enabled = True
            My.Forms.zeefaktur.vploeschenbutton.Enabled = True
            My.Forms.zeefaktur.KryptonButton74.Enabled = True
            My.Forms.zeefaktur.KryptonButton75.Enabled = True
            My.Forms.zeefaktur.KryptonButton76.Enabled = True
        Else
            My.Forms.zeefaktur.vpdruckenbutton.Enabled = False
            My.Forms.zeefaktur.vpgelesenbutton.Enabled = False
            My.Forms.zeefaktur.vploeschenbutton.Enabled = False
            My.Forms.zeefaktur.KryptonButton74.Enabled = False
            My.Forms.zeefaktur.KryptonButton75.Enabled = False
            My.Forms.zeefaktur.KryptonButton76.Enabled = False
        End If
    End Sub
End Module
