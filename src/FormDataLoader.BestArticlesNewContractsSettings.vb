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

    ''' <summary>
    ''' Writes the diagram options one command at a time on a single connection. The commands cover
    ''' the selected count item, the value and legend checkboxes, the mode radio, and the from and
    ''' to dates. The first failing command stops the rest, and ReportError reports it.
    ''' </summary>
    Sub SaveDiagramSettings()
        Try
            Dim sqlcon As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            Dim sqlstr As String = ""

            Dim sqlcmd As SqlCommand

            sqlstr = StringDecoder.Decode("")
            sqlconstr.DataSource = My.Forms.ContractForm.ServerName
            sqlconstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = My.Forms.ContractForm.UserName
            sqlconstr.Password = My.Forms.ContractForm.Password
            sqlcon.ConnectionString = sqlconstr.ConnectionString
            sqlcon.Open()

            ' SelectedIndex is 0-based and is stored plus one. For example, the first item is
            ' written as 1, and nothing selected (-1) is written as 0.
            sqlstr = StringDecoder.Decode("") & (My.Forms.ContractForm.PrimaryCountComboBox.SelectedIndex + 1).ToString & StringDecoder.Decode("")

            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            ' sqlstr is reused to hold the affected-row count. It is overwritten before the next
            ' command is built.
            sqlstr = sqlcmd.ExecuteNonQuery

            If My.Forms.ContractForm.diagbawertecb.Checked = True Then
                sqlstr = StringDecoder.Decode("") ' 1 soll der wert angezeigt werden, dann 1 schreiben
            Else
                sqlstr = StringDecoder.Decode("") ' 0 soll der wert nicht angezeigt werden, dann 0 schreiben
            End If

            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery

            If My.Forms.ContractForm.diagbalegendecb.Checked = True Then
                sqlstr = StringDecoder.Decode("") ' 1 soll legende angezeigt werden, dann 1 schreiben
            Else
                sqlstr = StringDecoder.Decode("") ' 0 soll legende nicht angezeigt werden, dann 0 schreiben
            End If

            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery

            ' Each checked radio replaces the command text, so only the last checked one of the
            ' three is executed.
            If My.Forms.ContractForm.diagbasummeradio.Checked = True Then
                sqlstr = StringDecoder.Decode("") ' Wenn summe angehakt, 1 schreiben für summe
            End If
            If My.Forms.ContractForm.PrimaryCountRadio.Checked = True Then
                sqlstr = StringDecoder.Decode("") ' wenn anzahl-liefertage angehakt, 2 schreiben
            End If
            If My.Forms.ContractForm.diagbaanzahltotalradio.Checked = True Then
                sqlstr = StringDecoder.Decode("") ' wenn anzahl-total angehakt, 3 schreiben für anzahl-total
            End If
            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery

            ' The dates are written as the first 10 characters of the picker's ToString, so the
            ' stored text follows the current culture's format.
            sqlstr = StringDecoder.Decode("") & My.Forms.ContractForm.diagbavonpicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("")
            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery
            sqlstr = StringDecoder.Decode("") & My.Forms.ContractForm.diagbabispicker.Value.ToString.Substring(0, 10) & StringDecoder.Decode("")
            sqlcmd = New SqlCommand(sqlstr, sqlcon)
            sqlstr = sqlcmd.ExecuteNonQuery

            sqlcon.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the diagram options back with one scalar query each and applies them to the diagnv
    ''' controls. It then draws the chart once through RenderDiagram2. A failing query stops the
    ''' rest, and AutoRefresh then stays False.
    ''' </summary>
    Sub LoadDiagramSettings()
        Try
            Dim sqlcon As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            Dim sqlstr As String = ""
            Dim sqlcmd As SqlCommand
            sqlstr = StringDecoder.Decode("")
            sqlconstr.DataSource = My.Forms.ContractForm.ServerName
            sqlconstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = My.Forms.ContractForm.UserName
            sqlconstr.Password = My.Forms.ContractForm.Password
            sqlcon.ConnectionString = sqlconstr.ConnectionString
            sqlcon.Open()

            My.Forms.ContractForm.AutoRefresh = False ' <---- keine datums-events

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            ' Each colour is stored as one ARGB integer. A null value fails the conversion and
            ' ends the load.
            My.Forms.ContractForm.diagnvbalken1lab.BackColor = Drawing.Color.FromArgb(sqlcmd.ExecuteScalar)
            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            My.Forms.ContractForm.diagnvbalken2lab.BackColor = Drawing.Color.FromArgb(sqlcmd.ExecuteScalar)
            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            My.Forms.ContractForm.SecondaryCaptionLabel.BackColor = Drawing.Color.FromArgb(sqlcmd.ExecuteScalar)
            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            My.Forms.ContractForm.diagnvhintergrundlab.BackColor = Drawing.Color.FromArgb(sqlcmd.ExecuteScalar)
            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            ' Only the exact stored value selects the month radio. Any other result, null
            ' included, selects the year radio.
            If sqlcmd.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.ContractForm.diagnvmonatradio.Checked = True
            Else
                My.Forms.ContractForm.diagnvjahrradio.Checked = True
            End If

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            If sqlcmd.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.ContractForm.diagnvwertecb.Checked = True
            Else
                My.Forms.ContractForm.diagnvwertecb.Checked = False
            End If

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            If sqlcmd.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.ContractForm.SecondaryAverageCheckBox.Checked = True
            Else
                My.Forms.ContractForm.SecondaryAverageCheckBox.Checked = False
            End If

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon) ' summe

            ' A value of 1 or 2 selects a radio. Any other value leaves both radios as they were.
            Select Case sqlcmd.ExecuteScalar

                Case 1 ' summe
                    My.Forms.ContractForm.diagnvsummeradio.Checked = True
                Case 2 ' anzahl
                    My.Forms.ContractForm.diagnvanzahlradio.Checked = True

            End Select

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon)
            ' The scalar is run once for the null test and again to read it. The filter is only
            ' turned on when the combo already contains the stored article, so the combo must be
            ' filled before this method runs.
            If IsDBNull(sqlcmd.ExecuteScalar) Then
                My.Forms.ContractForm.diagnvartikelfiltercb.Checked = False
                My.Forms.ContractForm.diagnvartikelnummercombo.Visible = False
            Else
                sqlstr = sqlcmd.ExecuteScalar
                If My.Forms.ContractForm.diagnvartikelnummercombo.Items.Contains(sqlstr) Then
                    My.Forms.ContractForm.diagnvartikelfiltercb.Checked = True
                    My.Forms.ContractForm.diagnvartikelnummercombo.Visible = True
                    My.Forms.ContractForm.diagnvartikelnummercombo.SelectedItem = sqlstr
                Else
                    My.Forms.ContractForm.diagnvartikelfiltercb.Checked = False
                    My.Forms.ContractForm.diagnvartikelnummercombo.Visible = False
                End If
            End If

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon) 'von datum
            If IsDBNull(sqlcmd.ExecuteScalar) = False Then
                My.Forms.ContractForm.diagnvvonpicker.Value = CDate(sqlcmd.ExecuteScalar).Date
            Else
                ' Without a stored date, the picker gets a string made of a fixed prefix and the
                ' current year, which is converted implicitly to a Date.
                My.Forms.ContractForm.diagnvvonpicker.Value = StringDecoder.Decode("") & Date.Now.Year.ToString
            End If

            sqlcmd = New SqlCommand(StringDecoder.Decode(""), sqlcon) ' bis datum
            If IsDBNull(sqlcmd.ExecuteScalar) = False Then
                My.Forms.ContractForm.diagnvbispicker.Value = CDate(sqlcmd.ExecuteScalar).Date
            Else
                My.Forms.ContractForm.diagnvbispicker.Value = StringDecoder.Decode("") & Date.Now.Year.ToString
            End If

            My.Forms.ContractForm.AutoRefresh = True   ' wieder datums-events an
            sqlcon.Close()
            ' The chart is drawn only after AutoRefresh is back on and the connection is closed,
            ' so the control changes above cause no extra redraws.
            RenderDiagram2()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

End Module
