Partial Module FormDataLoader

    Public Sub LoadArticleLists() '5.4.07 Procedure Artikelabfragen Automatisch aktualisieren
        Try
            My.Forms.zeefaktur.KryptonNavigator15.Visible = True
            My.Forms.zeefaktur.ArticleListsReady = False
            Dim verbindung As New SqlClient.SqlConnection
            Dim mySqlConnectionStringBuilder As New SqlClient.SqlConnectionStringBuilder

            mySqlConnectionStringBuilder.DataSource = My.Forms.zeefaktur.DatabaseServer

            mySqlConnectionStringBuilder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            mySqlConnectionStringBuilder.IntegratedSecurity = False
            mySqlConnectionStringBuilder.UserID = My.Forms.zeefaktur.DatabaseUser
            mySqlConnectionStringBuilder.Password = My.Forms.zeefaktur.DatabasePassword
            verbindung.ConnectionString = mySqlConnectionStringBuilder.ConnectionString
            verbindung.Open()
            My.Forms.zeefaktur.ArticleListsReady = False

            My.Forms.zeefaktur.artikelneulistegruppecb.Items.Clear()
            My.Forms.zeefaktur.artikelneulistegruppecb.Items.Add(StringDecoder.Decode("eůɮͤ")) '03.11.10
            My.Forms.zeefaktur.artikelneugaleriegruppecb.Items.Clear()
            My.Forms.zeefaktur.artikelneugaleriegruppecb.Items.Add(StringDecoder.Decode("eůɮͤ")) '03.11.10

            Dim sqlcommand As New SqlClient.SqlCommand(StringDecoder.Decode(""), verbindung)
            Dim datenreader As SqlClient.SqlDataReader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.zeefaktur.artikelneulistegruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '03.11.10
                My.Forms.zeefaktur.artikelneugaleriegruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '03.11.10
            End While
            datenreader.Close()
            My.Forms.zeefaktur.artikelneulisteaktivcb.CheckState = CheckState.Indeterminate '20081229 Artikalebgruppen
            My.Forms.zeefaktur.artikelneugalerieaktivcb.CheckState = CheckState.Indeterminate '20081229 Artikalebgruppen
            My.Forms.zeefaktur.artikelneulistegruppecb.SelectedIndex = 0
            My.Forms.zeefaktur.artikelneugaleriegruppecb.SelectedIndex = 0
            My.Forms.zeefaktur.artikelneuartikelgruppecb.Items.Clear()
            My.Forms.zeefaktur.artikelneumwstgruppecb.Items.Clear()
            My.Forms.zeefaktur.artikelneulaufzeitgruppecb.Items.Clear()
            My.Forms.zeefaktur.artikelneuversandgruppecb.Items.Clear()
            sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.zeefaktur.artikelneuartikelgruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '23.10.10
            End While
            datenreader.Close()


            sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.zeefaktur.artikelneumwstgruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '23.10.10
            End While
            datenreader.Close()

            sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.zeefaktur.artikelneulaufzeitgruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '23.10.10
            End While
            datenreader.Close()
            sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.zeefaktur.artikelneuversandgruppecb.Items.Add(datenreader(StringDecoder.Decode("jŢɯͤ"))) '23.10.10
            End While
            datenreader.Close()
            My.Forms.zeefaktur.artikelaltversandgruppengrid.Rows.Clear()
            sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True

                If datenreader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then  '15.1.07
                    My.Forms.zeefaktur.artikelaltversandgruppengrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, StringDecoder.Decode(""), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                Else
                    My.Forms.zeefaktur.artikelaltversandgruppengrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, StringDecoder.Decode(""), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                End If
            End While
            datenreader.Close()
            My.Forms.zeefaktur.artikelaltartikelgruppengrid.Rows.Clear()
            sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.zeefaktur.artikelaltartikelgruppengrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, datenreader(StringDecoder.Decode("kť")).ToString, CBool(datenreader(StringDecoder.Decode(""))), CBool(datenreader(StringDecoder.Decode("")))})  ' 4.11.10
            End While
            datenreader.Close()
            My.Forms.zeefaktur.artikelaltmwstgrid.Rows.Clear()
            sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                My.Forms.zeefaktur.artikelaltmwstgrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, (datenreader(StringDecoder.Decode("iŴɱ͵")).ToString + StringDecoder.Decode("""Ĥ")), datenreader(StringDecoder.Decode("kť")).ToString})
            End While
            datenreader.Close()
            My.Forms.zeefaktur.artikelaltlaufzeitgrid.Rows.Clear()
            sqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), verbindung)
            datenreader = sqlcommand.ExecuteReader
            While datenreader.Read = True
                Dim aufzeit As Integer = datenreader(StringDecoder.Decode("aťɶͧѳ")) '5.4.07
                If datenreader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then '15.1.07
                    If aufzeit = 1 Then
                        My.Forms.zeefaktur.artikelaltlaufzeitgrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, StringDecoder.Decode(""), StringDecoder.Decode(""), datenreader(StringDecoder.Decode("")), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                    Else
                        My.Forms.zeefaktur.artikelaltlaufzeitgrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, StringDecoder.Decode(")") + aufzeit.ToString + StringDecoder.Decode("%ũɬͬШ"), StringDecoder.Decode(""), datenreader(StringDecoder.Decode("")), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                    End If
                Else
                    If aufzeit = 1 Then
                        My.Forms.zeefaktur.artikelaltlaufzeitgrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, StringDecoder.Decode(""), StringDecoder.Decode(""), datenreader(StringDecoder.Decode("")), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                    Else
                        My.Forms.zeefaktur.artikelaltlaufzeitgrid.Rows.Add(New Object() {datenreader(StringDecoder.Decode("jŢɯͤ")).ToString, StringDecoder.Decode(")") + aufzeit.ToString + StringDecoder.Decode("%ũɬͬШ"), StringDecoder.Decode(""), datenreader(StringDecoder.Decode("")), datenreader(StringDecoder.Decode("kť")).ToString}) '23.10.10
                    End If
                End If
            End While
            datenreader.Close()
            verbindung.Close()
            LoadArticleGrid()
            LoadArticleGallery()

            My.Forms.zeefaktur.ArticleListsReady = True
        Catch ex As Exception
            ReportError(ex)
        End Try

        My.Forms.zeefaktur.artikelaltmwstaendernbutton.Visible = False
        My.Forms.zeefaktur.artikelaltlaufzeitaendernbutton.Visible = False
        My.Forms.zeefaktur.artikelaltversandaendernbutton.Visible = False
        My.Forms.zeefaktur.artikelaltartikelgruppenaendernbutton.Visible = False
    End Sub
End Module
