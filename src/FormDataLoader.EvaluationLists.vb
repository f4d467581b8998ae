Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Partial Module FormDataLoader
    ''' <summary>
    ''' Refills the evaluation page's grids and combo boxes over one open connection. Each control
    ''' is cleared, then filled either with fixed decoded rows or with columns read from artikel,
    ''' artikelgruppe, bdrsuche, kundengruppe and kundenlisten. AutoRefresh is held False during the
    ''' fill and set back to True after the Try block, so it is restored whether the queries succeed
    ''' or an exception is passed to ReportError.
    ''' </summary>
    Public Sub LoadEvaluations()
        ContractForm.AutoRefresh = False
        Try
            ' The connection uses SQL Server authentication with the user name and password kept
            ' on ContractForm, not Windows login. All queries below share it, so each reader is
            ' closed before the next ExecuteReader. The connection string does not enable multiple
            ' active result sets, so a second open reader would make ExecuteReader throw.
            Dim cn As New SqlConnection
            Dim sb As New SqlConnectionStringBuilder
            sb.DataSource = ContractForm.ServerName
            sb.InitialCatalog = ContractForm.DatabaseName
            sb.IntegratedSecurity = False
            sb.UserID = ContractForm.UserName
            sb.Password = ContractForm.Password
            cn.ConnectionString = sb.ConnectionString
            cn.Open()

            Dim cmd As SqlCommand
            ' This list grid is not loaded from the database; it always gets the same two rows of
            ' decoded code and label pairs.
            ContractForm.auswertungenlistengrid.Rows.Clear()
            ContractForm.auswertungenlistengrid.Rows.Add(StringDecoder.Decode("0"), StringDecoder.Decode(""))
            ContractForm.auswertungenlistengrid.Rows.Add(StringDecoder.Decode("3"), StringDecoder.Decode(""))

            ContractForm.bdrlagrid.Rows.Clear()
            ' SELECT * returns every column, but only three are copied: two looked up by decoded
            ' names, plus artikelnummer. Each grid row is built as text, False for the second
            ' cell, then the two values.
            cmd = New SqlCommand("SELECT * FROM artikel", cn)
            Dim reader9 As SqlDataReader
            Dim subst6 As String
            reader9 = cmd.ExecuteReader()
            While reader9.Read
                ' ToString turns a NULL in this column into an empty string, so the first cell
                ' never holds a DBNull value.
                subst6 = reader9(StringDecoder.Decode("kť")).ToString
                ContractForm.bdrlagrid.Rows.Add(subst6, False, reader9("artikelnummer"), reader9(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader9.Close()


            ContractForm.ArticleGroupGrid.Rows.Clear()
            ' Article groups fill ArticleGroupGrid with the same pattern minus the article number,
            ' so each added row carries three values.
            cmd = New SqlCommand("SELECT * FROM artikelgruppe", cn)
            Dim reader10 As SqlDataReader
            Dim subst7 As String
            reader10 = cmd.ExecuteReader()
            While reader10.Read
                subst7 = reader10(StringDecoder.Decode("kť")).ToString
                ContractForm.ArticleGroupGrid.Rows.Add(subst7, False, reader10(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader10.Close()

            ContractForm.ListSelectionCombo.Items.Clear()
            ' The decoded entry added first stays at index 0, so SelectedIndex = 0 below is valid
            ' even when bdrsuche has no rows.
            ContractForm.ListSelectionCombo.Items.Add(StringDecoder.Decode(""))
            cmd = New SqlCommand("SELECT * FROM bdrsuche", cn)
            Dim reader11 As SqlDataReader
            reader11 = cmd.ExecuteReader()
            While reader11.Read
                ContractForm.ListSelectionCombo.Items.Add(reader11(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader11.Close()
            ContractForm.ListSelectionCombo.SelectedIndex = 0


            ContractForm.bdklagrid.Rows.Clear()
            ' bdklagrid and GroupGrid repeat the artikel and artikelgruppe reads for a second set
            ' of grids. The tables are queried again because a SqlDataReader is forward-only and
            ' the earlier ones are already closed.
            cmd = New SqlCommand("SELECT * FROM artikel", cn)
            Dim reader12 As SqlDataReader
            Dim subst8 As String
            reader12 = cmd.ExecuteReader()
            While reader12.Read
                subst8 = reader12(StringDecoder.Decode("kť")).ToString
                ContractForm.bdklagrid.Rows.Add(subst8, False, reader12("artikelnummer"), reader12(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader12.Close()


            ContractForm.GroupGrid.Rows.Clear()
            cmd = New SqlCommand("SELECT * FROM artikelgruppe", cn)
            Dim reader13 As SqlDataReader
            Dim subst9 As String
            reader13 = cmd.ExecuteReader()
            While reader13.Read
                subst9 = reader13(StringDecoder.Decode("kť")).ToString
                ContractForm.GroupGrid.Rows.Add(subst9, False, reader13(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader13.Close()

            ContractForm.bdklkundengruppengrid.Rows.Clear()
            ' Customer groups use the same three-value layout as the article group grids: text,
            ' False, then one decoded column.
            cmd = New SqlCommand("SELECT * FROM kundengruppe", cn)
            Dim reader14 As SqlDataReader
            Dim subst10 As String
            reader14 = cmd.ExecuteReader()
            While reader14.Read
                subst10 = reader14(StringDecoder.Decode("kť")).ToString
                ContractForm.bdklkundengruppengrid.Rows.Add(subst10, False, reader14(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader14.Close()


            ContractForm.EntryComboBox.Items.Clear()
            ' As with ListSelectionCombo, the leading decoded entry keeps index 0 valid for the
            ' selection set after the loop.
            ContractForm.EntryComboBox.Items.Add(StringDecoder.Decode(""))
            cmd = New SqlCommand("SELECT * FROM kundenlisten", cn)
            Dim reader15 As SqlDataReader
            reader15 = cmd.ExecuteReader()
            While reader15.Read
                ContractForm.EntryComboBox.Items.Add(reader15(StringDecoder.Decode("jŢɯͤ")))
            End While
            reader15.Close()
            ContractForm.EntryComboBox.SelectedIndex = 0

            ContractForm.auswertungendiagrammgrid.Rows.Clear()
            ' The diagram grid gets fixed decoded rows. The second row is added only when fjt
            ' equals 1, so the position of every later row shifts by one with that flag.
            ContractForm.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("0"), StringDecoder.Decode(""))
            ContractForm.AutoRefresh = False
            If ContractForm.fjt = 1 Then ContractForm.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("3"), StringDecoder.Decode(""))
            ContractForm.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("2"), StringDecoder.Decode(""))
            ContractForm.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("5"), StringDecoder.Decode("Oũɸ;ѬԨنݴࡱ७੨୧౭"))
            ContractForm.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("4"), StringDecoder.Decode(""))
            ContractForm.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("7"), StringDecoder.Decode(""))
            ContractForm.auswertungendiagrammgrid.Rows.Add(StringDecoder.Decode("6"), StringDecoder.Decode(""))


            ' All nine article-number combos are cleared together and filled in one pass over
            ' artikel, so they hold the same list in the same query order.
            ContractForm.diagnvartikelnummercombo.Items.Clear()
            ContractForm.diagavartikelnummer1combo.Items.Clear()
            ContractForm.diagavartikelnummer2combo.Items.Clear()
            ContractForm.diagavartikelnummer3combo.Items.Clear()
            ContractForm.diagavartikelnummer4combo.Items.Clear()
            ContractForm.diagavaartikelnummer1combo.Items.Clear()
            ContractForm.diagavaartikelnummer2combo.Items.Clear()
            ContractForm.diagavaartikelnummer3combo.Items.Clear()
            ContractForm.diagavaartikelnummer4combo.Items.Clear()
            cmd = New SqlCommand("SELECT * FROM artikel", cn)
            Dim reader16 As SqlDataReader
            reader16 = cmd.ExecuteReader()
            While reader16.Read
                ' A row is skipped for every combo when its artikelnummer equals the decoded
                ' comparison value. The test is repeated per combo but yields the same result
                ' within one row.
                If reader16("artikelnummer") <> StringDecoder.Decode("") Then ContractForm.diagnvartikelnummercombo.Items.Add(reader16("artikelnummer"))
                If reader16("artikelnummer") <> StringDecoder.Decode("") Then ContractForm.diagavartikelnummer1combo.Items.Add(reader16("artikelnummer"))
                If reader16("artikelnummer") <> StringDecoder.Decode("") Then ContractForm.diagavartikelnummer2combo.Items.Add(reader16("artikelnummer"))
                If reader16("artikelnummer") <> StringDecoder.Decode("") Then ContractForm.diagavartikelnummer3combo.Items.Add(reader16("artikelnummer"))
                If reader16("artikelnummer") <> StringDecoder.Decode("") Then ContractForm.diagavartikelnummer4combo.Items.Add(reader16("artikelnummer"))
                If reader16("artikelnummer") <> StringDecoder.Decode("") Then ContractForm.diagavaartikelnummer1combo.Items.Add(reader16("artikelnummer"))
                If reader16("artikelnummer") <> StringDecoder.Decode("") Then ContractForm.diagavaartikelnummer2combo.Items.Add(reader16("artikelnummer"))
                If reader16("artikelnummer") <> StringDecoder.Decode("") Then ContractForm.diagavaartikelnummer3combo.Items.Add(reader16("artikelnummer"))
                If reader16("artikelnummer") <> StringDecoder.Decode("") Then ContractForm.diagavaartikelnummer4combo.Items.Add(reader16("artikelnummer"))
            End While
            reader16.Close()
            ' SelectedIndex 0 is set only when a combo has items, because assigning it on an empty
            ' ComboBox throws ArgumentOutOfRangeException.
            If ContractForm.diagnvartikelnummercombo.Items.Count > 0 Then ContractForm.diagnvartikelnummercombo.SelectedIndex = 0
            If ContractForm.diagavartikelnummer1combo.Items.Count > 0 Then ContractForm.diagavartikelnummer1combo.SelectedIndex = 0
            If ContractForm.diagavartikelnummer2combo.Items.Count > 0 Then ContractForm.diagavartikelnummer2combo.SelectedIndex = 0
            If ContractForm.diagavartikelnummer3combo.Items.Count > 0 Then ContractForm.diagavartikelnummer3combo.SelectedIndex = 0
            If ContractForm.diagavartikelnummer4combo.Items.Count > 0 Then ContractForm.diagavartikelnummer4combo.SelectedIndex = 0
            If ContractForm.diagavaartikelnummer1combo.Items.Count > 0 Then ContractForm.diagavaartikelnummer1combo.SelectedIndex = 0
            If ContractForm.diagavaartikelnummer2combo.Items.Count > 0 Then ContractForm.diagavaartikelnummer2combo.SelectedIndex = 0
            If ContractForm.diagavaartikelnummer3combo.Items.Count > 0 Then ContractForm.diagavaartikelnummer3combo.SelectedIndex = 0
            If ContractForm.diagavaartikelnummer4combo.Items.Count > 0 Then ContractForm.diagavaartikelnummer4combo.SelectedIndex = 0

            ' The connection is closed here only on the success path. Afterwards the navigator
            ' jumps to diagpage only if that page is visible.
            cn.Close()
            If ContractForm.diagpage.Visible = True Then ContractForm.KryptonNavigator3.SelectedPage = ContractForm.diagpage
        Catch ex As Exception
            ReportError(ex)
        End Try
        ContractForm.AutoRefresh = True
    End Sub
End Module
