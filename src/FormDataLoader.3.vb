Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Partial Module FormDataLoader
    Public Sub LoadEvaluations()
        zeefaktur.fkf = False
        Try
            Dim cn As New SqlConnection
            Dim sb As New SqlConnectionStringBuilder
            sb.DataSource = zeefaktur.DatabaseServer
            sb.InitialCatalog = zeefaktur.DatabaseName
            sb.IntegratedSecurity = False
            sb.UserID = zeefaktur.DatabaseUser
            sb.Password = zeefaktur.DatabasePassword
            cn.ConnectionString = sb.ConnectionString
            cn.Open()

            Dim cmd As SqlCommand
            zeefaktur.auswertungenlistengrid.Rows.Clear()
            zeefaktur.auswertungenlistengrid.Rows.Add(StringDecoder.Decode("0"), StringDecoder.Decode(""))
            zeefaktur.auswertungenlistengrid.Rows.Add(StringDecoder.Decode("3"), StringDecoder.Decode(""))

            zeefaktur.bdrlagrid.Rows.Clear()
            cmd = New SqlCommand(StringDecoder.Decode(""), cn)
            Dim reader9 As SqlDataReader
            Dim subst6 As String
            reader9 = cmd.ExecuteReader()
            While reader9.Read
                subst6 = reader9(StringDecoder.Decode("kť")).ToString
                zeefaktur.bdrlagrid.Rows.Add(subst6, False, reader9(StringDecoder.Decode("")), reader9(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader9.Close()


            zeefaktur.bdrlggrid.Rows.Clear()
            cmd = New SqlCommand(StringDecoder.Decode(""), cn)
            Dim reader10 As SqlDataReader
            Dim subst7 As String
            reader10 = cmd.ExecuteReader()
            While reader10.Read
                subst7 = reader10(StringDecoder.Decode("kť")).ToString
                zeefaktur.bdrlggrid.Rows.Add(subst7, False, reader10(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader10.Close()

            zeefaktur.bdrllscombo.Items.Clear()
            zeefaktur.bdrllscombo.Items.Add(StringDecoder.Decode(""))
            cmd = New SqlCommand(StringDecoder.Decode(""), cn)
            Dim reader11 As SqlDataReader
            reader11 = cmd.ExecuteReader()
            While reader11.Read
                zeefaktur.bdrllscombo.Items.Add(reader11(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader11.Close()
            zeefaktur.bdrllscombo.SelectedIndex = 0


            zeefaktur.bdklagrid.Rows.Clear()
            cmd = New SqlCommand(StringDecoder.Decode(""), cn)
            Dim reader12 As SqlDataReader
            Dim subst8 As String
            reader12 = cmd.ExecuteReader()
            While reader12.Read
                subst8 = reader12(StringDecoder.Decode("kť")).ToString
                zeefaktur.bdklagrid.Rows.Add(subst8, False, reader12(StringDecoder.Decode("")), reader12(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader12.Close()


            zeefaktur.bdklggrid.Rows.Clear()
            cmd = New SqlCommand(StringDecoder.Decode(""), cn)
            Dim reader13 As SqlDataReader
            Dim subst9 As String
            reader13 = cmd.ExecuteReader()
            While reader13.Read
                subst9 = reader13(StringDecoder.Decode("kť")).ToString
                zeefaktur.bdklggrid.Rows.Add(subst9, False, reader13(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader13.Close()

            zeefaktur.bdklkundengruppengrid.Rows.Clear()
            cmd = New SqlCommand(StringDecoder.Decode(""), cn)
            Dim reader14 As SqlDataReader
            Dim subst10 As String
            reader14 = cmd.ExecuteReader()
            While reader14.Read
                subst10 = reader14(StringDecoder.Decode("kť")).ToString
                zeefaktur.bdklkundengruppengrid.Rows.Add(subst10, False, reader14(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader14.Close()


            zeefaktur.bdkllscombo.Items.Clear()
            zeefaktur.bdkllscombo.Items.Add(StringDecoder.Decode(""))
            cmd = New SqlCommand(StringDecoder.Decode(""), cn)
            Dim reader15 As SqlDataReader
            reader15 = cmd.ExecuteReader()
            While reader15.Read
                zeefaktur.bdkllscombo.Items.Add(reader15(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader15.Close()
            zeefaktur.bdkllscombo.SelectedIndex = 0

            zeefaktur.auswertungendiagrammgrid.Rows.Clear()
            zeefaktur.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("0"), StringDecoder.Decode(""))
            zeefaktur.fkf = False
            If zeefaktur.fjt = 1 Then zeefaktur.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("3"), StringDecoder.Decode(""))
            zeefaktur.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("2"), StringDecoder.Decode(""))
            zeefaktur.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("5"), StringDecoder.Decode("Oũɸ;ѬԨنݴࡱ७੨୧౭"))
            zeefaktur.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("4"), StringDecoder.Decode(""))
            zeefaktur.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("7"), StringDecoder.Decode(""))
            zeefaktur.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("6"), StringDecoder.Decode(""))


            zeefaktur.diagnvartikelnummercombo.Items.Clear()
            zeefaktur.diagavartikelnummer1combo.Items.Clear()
            zeefaktur.diagavartikelnummer2combo.Items.Clear()
            zeefaktur.diagavartikelnummer3combo.Items.Clear()
            zeefaktur.diagavartikelnummer4combo.Items.Clear()
            zeefaktur.diagavaartikelnummer1combo.Items.Clear()
            zeefaktur.diagavaartikelnummer2combo.Items.Clear()
            zeefaktur.diagavaartikelnummer3combo.Items.Clear()
            zeefaktur.diagavaartikelnummer4combo.Items.Clear()
            cmd = New SqlCommand(StringDecoder.Decode(""), cn)
            Dim reader16 As SqlDataReader
            reader16 = cmd.ExecuteReader()
            While reader16.Read
                If reader16(StringDecoder.Decode("")) <> StringDecoder.Decode("") Then zeefaktur.diagnvartikelnummercombo.Items.Add(reader16(StringDecoder.Decode("")))
                If reader16(StringDecoder.Decode("")) <> StringDecoder.Decode("") Then zeefaktur.diagavartikelnummer1combo.Items.Add(reader16(StringDecoder.Decode("")))
                If reader16(StringDecoder.Decode("")) <> StringDecoder.Decode("") Then zeefaktur.diagavartikelnummer2combo.Items.Add(reader16(StringDecoder.Decode("")))
                If reader16(StringDecoder.Decode("")) <> StringDecoder.Decode("") Then zeefaktur.diagavartikelnummer3combo.Items.Add(reader16(StringDecoder.Decode("")))
                If reader16(StringDecoder.Decode("")) <> StringDecoder.Decode("") Then zeefaktur.diagavartikelnummer4combo.Items.Add(reader16(StringDecoder.Decode("")))
                If reader16(StringDecoder.Decode("")) <> StringDecoder.Decode("") Then zeefaktur.diagavaartikelnummer1combo.Items.Add(reader16(StringDecoder.Decode("")))
                If reader16(StringDecoder.Decode("")) <> StringDecoder.Decode("") Then zeefaktur.diagavaartikelnummer2combo.Items.Add(reader16(StringDecoder.Decode("")))
                If reader16(StringDecoder.Decode("")) <> StringDecoder.Decode("") Then zeefaktur.diagavaartikelnummer3combo.Items.Add(reader16(StringDecoder.Decode("")))
                If reader16(StringDecoder.Decode("")) <> StringDecoder.Decode("") Then zeefaktur.diagavaartikelnummer4combo.Items.Add(reader16(StringDecoder.Decode("")))
            End While
            reader16.Close()
            If zeefaktur.diagnvartikelnummercombo.Items.Count > 0 Then zeefaktur.diagnvartikelnummercombo.SelectedIndex = 0
            If zeefaktur.diagavartikelnummer1combo.Items.Count > 0 Then zeefaktur.diagavartikelnummer1combo.SelectedIndex = 0
            If zeefaktur.diagavartikelnummer2combo.Items.Count > 0 Then zeefaktur.diagavartikelnummer2combo.SelectedIndex = 0
            If zeefaktur.diagavartikelnummer3combo.Items.Count > 0 Then zeefaktur.diagavartikelnummer3combo.SelectedIndex = 0
            If zeefaktur.diagavartikelnummer4combo.Items.Count > 0 Then zeefaktur.diagavartikelnummer4combo.SelectedIndex = 0
            If zeefaktur.diagavaartikelnummer1combo.Items.Count > 0 Then zeefaktur.diagavaartikelnummer1combo.SelectedIndex = 0
            If zeefaktur.diagavaartikelnummer2combo.Items.Count > 0 Then zeefaktur.diagavaartikelnummer2combo.SelectedIndex = 0
            If zeefaktur.diagavaartikelnummer3combo.Items.Count > 0 Then zeefaktur.diagavaartikelnummer3combo.SelectedIndex = 0
            If zeefaktur.diagavaartikelnummer4combo.Items.Count > 0 Then zeefaktur.diagavaartikelnummer4combo.SelectedIndex = 0

            cn.Close()
            If zeefaktur.diagpage.Visible = True Then zeefaktur.KryptonNavigator3.SelectedPage = zeefaktur.diagpage
        Catch ex As Exception
            ReportError(ex)
        End Try
        zeefaktur.fkf = True
    End Sub
End Module
