Partial Module FormDataLoader

    ''' <summary>
    ''' Fills ContractForm's article combo boxes and grids from the tables artikelgruppe, mwst,
    ''' altlaufzeitartikel and versandgruppe over one SQL Server login connection. It then calls
    ''' LoadArticleGrid and RefreshArticleGallery. Any exception goes to ReportError, and the change
    ''' buttons at the end are hidden in either case.
    ''' </summary>
    Public Sub LoadArticleLists() '5.4.07 Procedure Artikelabfragen Automatisch aktualisieren
        Try
            My.Forms.ContractForm.KryptonNavigator15.Visible = True
            ' AutoRefresh stays False while every control below is rewritten. It is set back to
            ' True only after all loads and both follow-up calls succeed, so after an exception it
            ' stays False.
            My.Forms.ContractForm.AutoRefresh = False
            Dim verbindung As New SqlClient.SqlConnection
            Dim mySqlConnectionStringBuilder As New SqlClient.SqlConnectionStringBuilder

            mySqlConnectionStringBuilder.DataSource = My.Forms.ContractForm.ServerName

            mySqlConnectionStringBuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            ' SQL Server authentication is used: the user name and password come from ContractForm
            ' and are placed in the connection string.
            mySqlConnectionStringBuilder.IntegratedSecurity = False
            mySqlConnectionStringBuilder.UserID = My.Forms.ContractForm.UserName
            mySqlConnectionStringBuilder.Password = My.Forms.ContractForm.Password
            verbindung.ConnectionString = mySqlConnectionStringBuilder.ConnectionString
            ' A failed Open throws before any control is cleared, so the combos and grids keep
            ' their old content, and the catch reports the error.
            verbindung.Open()
            My.Forms.ContractForm.AutoRefresh = False

            My.Forms.ContractForm.artikelneulistegruppecb.Items.Clear()
            ' The list combo and the gallery combo each get one fixed entry ahead of the group
            ' names, so index 0 is always that entry, which is the one selected further down.
            My.Forms.ContractForm.artikelneulistegruppecb.Items.Add(StringDecoder.Decode("eůɮͤ")) '03.11.10
            My.Forms.ContractForm.artikelneugaleriegruppecb.Items.Clear()
            My.Forms.ContractForm.artikelneugaleriegruppecb.Items.Add(StringDecoder.Decode("eůɮͤ")) '03.11.10

            ' A single pass over artikelgruppe adds each row's name column to both the list combo
            ' and the gallery combo, so both show the same names in the same order.
            Dim sqlcommand As New SqlClient.SqlCommand("SELECT * FROM artikelgruppe", verbindung)
            Dim datenreader As SqlClient.SqlDataReader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.ContractForm.artikelneulistegruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '03.11.10
                My.Forms.ContractForm.artikelneugaleriegruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '03.11.10
            End While
            ' Each reader is closed before the next ExecuteReader on this connection. Without
            ' MultipleActiveResultSets, SqlClient throws if a second reader is opened while one is
            ' still open.
            datenreader.Close()
            My.Forms.ContractForm.artikelneulisteaktivcb.CheckState = CheckState.Indeterminate '20081229 Artikalebgruppen
            My.Forms.ContractForm.artikelneugalerieaktivcb.CheckState = CheckState.Indeterminate '20081229 Artikalebgruppen
            My.Forms.ContractForm.artikelneulistegruppecb.SelectedIndex = 0
            My.Forms.ContractForm.artikelneugaleriegruppecb.SelectedIndex = 0
            ' These four combos are cleared together and then refilled one query each, in the
            ' order artikelgruppe, mwst, altlaufzeitartikel, versandgruppe.
            My.Forms.ContractForm.artikelneuartikelgruppecb.Items.Clear()
            My.Forms.ContractForm.NewArticleVatGroupComboBox.Items.Clear()
            My.Forms.ContractForm.artikelneulaufzeitgruppecb.Items.Clear()
            My.Forms.ContractForm.artikelneuversandgruppecb.Items.Clear()
            sqlcommand = New SqlClient.SqlCommand("SELECT * FROM artikelgruppe", verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.ContractForm.artikelneuartikelgruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '23.10.10
            End While
            datenreader.Close()


            sqlcommand = New SqlClient.SqlCommand("SELECT * FROM mwst", verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.ContractForm.NewArticleVatGroupComboBox.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '23.10.10
            End While
            datenreader.Close()

            sqlcommand = New SqlClient.SqlCommand("SELECT * FROM altlaufzeitartikel", verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.ContractForm.artikelneulaufzeitgruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '23.10.10
            End While
            datenreader.Close()
            sqlcommand = New SqlClient.SqlCommand("SELECT * FROM versandgruppe", verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.ContractForm.artikelneuversandgruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '23.10.10
            End While
            datenreader.Close()
            ' The versandgruppe grid gets three cells per row: the name, a fixed text and one
            ' further column of the row.
            My.Forms.ContractForm.artikelaltversandgruppengrid.Rows.Clear()
            sqlcommand = New SqlClient.SqlCommand("SELECT * FROM versandgruppe", verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True

                If datenreader("bundzettel") = StringDecoder.Decode("Pűɷͤ") Then  '15.1.07
                    My.Forms.ContractForm.artikelaltversandgruppengrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, StringDecoder.Decode(""), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                Else
                    My.Forms.ContractForm.artikelaltversandgruppengrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, StringDecoder.Decode(""), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                End If
            End While
            datenreader.Close()
            My.Forms.ContractForm.artikelaltartikelgruppengrid.Rows.Clear()
            sqlcommand = New SqlClient.SqlCommand("SELECT * FROM artikelgruppe", verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                ' CBool converts the two discount flag columns for the checkbox cells. A DBNull
                ' value would throw here, and the catch would then skip every load that follows.
                My.Forms.ContractForm.artikelaltartikelgruppengrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, datenreader(StringDecoder.Decode("kť")).ToString, CBool(datenreader("mengenrabatt")), CBool(datenreader("artikelrabatt"))})  ' 4.11.10
            End While
            datenreader.Close()
            My.Forms.ContractForm.ArticleTaxGrid.Rows.Clear()
            sqlcommand = New SqlClient.SqlCommand("SELECT * FROM mwst", verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                ' The second cell of the tax grid is one column's text with a fixed suffix
                ' appended.
                My.Forms.ContractForm.ArticleTaxGrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, (datenreader(StringDecoder.Decode("iŴɱ͵")).ToString + StringDecoder.Decode("""Ĥ")), datenreader(StringDecoder.Decode("kť")).ToString})
            End While
            datenreader.Close()
            My.Forms.ContractForm.artikelaltlaufzeitgrid.Rows.Clear()
            sqlcommand = New SqlClient.SqlCommand("SELECT * FROM altlaufzeitartikel", verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                ' The term column is converted implicitly to Integer, so a null or non-numeric
                ' value throws and ends the remaining loads.
                Dim aufzeit As Integer = datenreader(StringDecoder.Decode("aťɶͧѳ")) '5.4.07
                ' The third cell depends on verlaengerung. It shows "automatisch" when the column
                ' equals a fixed value and a fixed text otherwise.
                If datenreader("verlaengerung") = StringDecoder.Decode("Pűɷͤ") Then '15.1.07
                    ' A term of 1 uses the literal " 1 Monat". Any other term, for example 6, is
                    ' built as a fixed prefix, then "6", then a fixed suffix.
                    If aufzeit = 1 Then
                        My.Forms.ContractForm.artikelaltlaufzeitgrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, " 1 Monat", "automatisch", datenreader("pause"), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                    Else
                        My.Forms.ContractForm.artikelaltlaufzeitgrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, StringDecoder.Decode(")") + aufzeit.ToString + StringDecoder.Decode("%ũɬͬШ"), "automatisch", datenreader("pause"), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                    End If
                Else
                    If aufzeit = 1 Then
                        My.Forms.ContractForm.artikelaltlaufzeitgrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, " 1 Monat", StringDecoder.Decode(""), datenreader("pause"), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                    Else
                        My.Forms.ContractForm.artikelaltlaufzeitgrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, StringDecoder.Decode(")") + aufzeit.ToString + StringDecoder.Decode("%ũɬͬШ"), StringDecoder.Decode(""), datenreader("pause"), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                    End If
                End If
            End While
            datenreader.Close()
            ' The connection is closed before LoadArticleGrid and RefreshArticleGallery run, so
            ' neither of them works on it.
            verbindung.Close()
            LoadArticleGrid()
            RefreshArticleGallery()

            My.Forms.ContractForm.AutoRefresh = True
        Catch ex As Exception
            ReportError(ex)
        End Try

        ' This sits outside the Try, so all four change buttons of the VAT, term, shipping and
        ' article-group grids are hidden after every call, whether or not the load failed.
        My.Forms.ContractForm.artikelaltmwstaendernbutton.Visible = False
        My.Forms.ContractForm.artikelaltlaufzeitaendernbutton.Visible = False
        My.Forms.ContractForm.artikelaltversandaendernbutton.Visible = False
        My.Forms.ContractForm.artikelaltartikelgruppenaendernbutton.Visible = False
    End Sub
End Module
