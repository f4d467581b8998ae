Imports System.Data.SqlClient
Imports System.Net.Mail
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon
Imports ComponentFactory.Krypton.Navigator
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports PdfSharp.Drawing
Imports System.Reflection
Imports System.Drawing.Imaging

Partial Module FormDataLoader

    Sub SaveDiagramSettings()
        Try
            Dim sqlcon As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            Dim sqlstr As String = ""

            Dim sqlcmd As SqlCommand

            sqlstr = StringDecoder.Decode("")
            sqlconstr.DataSource = My.Forms.zeefaktur.DatabaseServer
            sqlconstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = My.Forms.zeefaktur.DatabaseUser
            sqlconstr.Password = My.Forms.zeefaktur.DatabasePassword
            sqlcon.ConnectionString = sqlconstr.ConnectionString
            sqlcon.Open()

            sqlstr = StringDecoder.Decode("") & (My.Forms.zeefaktur.diagbaanzahlcombo.SelectedIndex + 1).ToString & StringDecoder.Decode("")

            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery

            If My.Forms.zeefaktur.diagbawertecb.Checked = True Then
                sqlstr = StringDecoder.Decode("") ' 1 soll der wert angezeigt werden, dann 1 schreiben
            Else
                sqlstr = StringDecoder.Decode("") ' 0 soll der wert nicht angezeigt werden, dann 0 schreiben
            End If

            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery

            If My.Forms.zeefaktur.diagbalegendecb.Checked = True Then
                sqlstr = StringDecoder.Decode("") ' 1 soll legende angezeigt werden, dann 1 schreiben
            Else
                sqlstr = StringDecoder.Decode("") ' 0 soll legende nicht angezeigt werden, dann 0 schreiben
            End If

            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery

            If My.Forms.zeefaktur.diagbasummeradio.Checked = True Then
                sqlstr = StringDecoder.Decode("") ' Wenn summe angehakt, 1 schreiben für summe
            End If
            If My.Forms.zeefaktur.diagbaanzahlradio.Checked = True Then
                sqlstr = StringDecoder.Decode("") ' wenn anzahl-liefertage angehakt, 2 schreiben
            End If
            If My.Forms.zeefaktur.diagbaanzahltotalradio.Checked = True Then
                sqlstr = StringDecoder.Decode("") ' wenn anzahl-total angehakt, 3 schreiben für anzahl-total
            End If
            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery

            sqlstr = StringDecoder.Decode("") & My.Forms.zeefaktur.diagbavonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("")
            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery
            sqlstr = StringDecoder.Decode("") & My.Forms.zeefaktur.diagbabispicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("")
            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery

            sqlcon.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Sub LoadDiagramSettings()
        Try
            Dim sqlcon As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            Dim sqlstr As String = ""
            Dim sqlcmd As SqlCommand
            sqlstr = StringDecoder.Decode("")
            sqlconstr.DataSource = My.Forms.zeefaktur.DatabaseServer
            sqlconstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = My.Forms.zeefaktur.DatabaseUser
            sqlconstr.Password = My.Forms.zeefaktur.DatabasePassword
            sqlcon.ConnectionString = sqlconstr.ConnectionString
            sqlcon.Open()

            My.Forms.zeefaktur.EventsEnabled = False ' <---- keine datums-events

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            My.Forms.zeefaktur.diagnvbalken1lab.BackColor = Drawing.Color.FromArgb(sqlcmd.ExecuteScalar)
            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            My.Forms.zeefaktur.diagnvbalken2lab.BackColor = Drawing.Color.FromArgb(sqlcmd.ExecuteScalar)
            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            My.Forms.zeefaktur.diagnvschriftlab.BackColor = Drawing.Color.FromArgb(sqlcmd.ExecuteScalar)
            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            My.Forms.zeefaktur.diagnvhintergrundlab.BackColor = Drawing.Color.FromArgb(sqlcmd.ExecuteScalar)
            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            If sqlcmd.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.zeefaktur.diagnvmonatradio.Checked = True
            Else
                My.Forms.zeefaktur.diagnvjahrradio.Checked = True
            End If

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            If sqlcmd.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.zeefaktur.diagnvwertecb.Checked = True
            Else
                My.Forms.zeefaktur.diagnvwertecb.Checked = False
            End If

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            If sqlcmd.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.zeefaktur.diagnvdurchschnittcb.Checked = True
            Else
                My.Forms.zeefaktur.diagnvdurchschnittcb.Checked = False
            End If

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon) ' summe

            Select Case sqlcmd.ExecuteScalar

                Case 1 ' summe
                    My.Forms.zeefaktur.diagnvsummeradio.Checked = True
                Case 2 ' anzahl
                    My.Forms.zeefaktur.diagnvanzahlradio.Checked = True

            End Select

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            If IsDBNull(sqlcmd.ExecuteScalar) Then
                My.Forms.zeefaktur.diagnvartikelfiltercb.Checked = False
                My.Forms.zeefaktur.diagnvartikelnummercombo.Visible = False
            Else
                sqlstr = sqlcmd.ExecuteScalar
                If My.Forms.zeefaktur.diagnvartikelnummercombo.Items.Contains(sqlstr) Then
                    My.Forms.zeefaktur.diagnvartikelfiltercb.Checked = True
                    My.Forms.zeefaktur.diagnvartikelnummercombo.Visible = True
                    My.Forms.zeefaktur.diagnvartikelnummercombo.SelectedItem = sqlstr
                Else
                    My.Forms.zeefaktur.diagnvartikelfiltercb.Checked = False
                    My.Forms.zeefaktur.diagnvartikelnummercombo.Visible = False
                End If
            End If

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon) 'von datum
            If IsDBNull(sqlcmd.ExecuteScalar) = False Then
                My.Forms.zeefaktur.diagnvvonpicker.Value = CDate(sqlcmd.ExecuteScalar).Date
            Else
                My.Forms.zeefaktur.diagnvvonpicker.Value = StringDecoder.Decode("") & Date.Now.Year.ToString
            End If

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon) ' bis datum
            If IsDBNull(sqlcmd.ExecuteScalar) = False Then
                My.Forms.zeefaktur.diagnvbispicker.Value = CDate(sqlcmd.ExecuteScalar).Date
            Else
                My.Forms.zeefaktur.diagnvbispicker.Value = StringDecoder.Decode("") & Date.Now.Year.ToString
            End If

            My.Forms.zeefaktur.EventsEnabled = True   ' wieder datums-events an
            sqlcon.Close()
            RenderDiagram2()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

End Module
