Partial Module FormDataLoader
    Function GenerateDocumentNumber(ByVal id As Long) As String

        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = My.Forms.zeefaktur.DatabaseServer
            builder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.zeefaktur.DatabaseUser
            builder.Password = My.Forms.zeefaktur.DatabasePassword
            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            Dim command As New SqlClient.SqlCommand("" & id, connection)
            Dim reader As SqlClient.SqlDataReader
            Dim counterPart As String = ""
            Dim yearPart As String = ""
            Dim monthPart As String = ""
            reader = command.ExecuteReader

            While reader.Read
                yearPart = CDate(reader("")).Year.ToString
                monthPart = CDate(reader("")).Month.ToString
                If monthPart.Length = 1 Then
                    monthPart = 1 & monthPart
                End If
                counterPart = reader("").ToString
                While counterPart.Length < 5
                    counterPart = "1" & counterPart
                End While

            End While
            reader.Close()
            connection.Close()
            Return yearPart & monthPart & counterPart
        Catch ex As Exception
            Dim errorInfo As Exception = ex
            ReportError(errorInfo)
            Return ""
        End Try
    End Function
    Sub LoadArticleGrid()
        My.Forms.zeefaktur.EventsEnabled = False

        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim query As String = ""
            Dim groupFilter As String = Nothing

            builder.DataSource = My.Forms.zeefaktur.DatabaseServer
            builder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.zeefaktur.DatabaseUser
            builder.Password = My.Forms.zeefaktur.DatabasePassword
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            My.Forms.zeefaktur.artikelneugrid.Rows.Clear()
            query = ""
            '=================================================GRUPPE====================================================
            If My.Forms.zeefaktur.artikelneulistegruppecb.SelectedItem <> "Gruppe" Then
                groupFilter = My.Forms.zeefaktur.artikelneulistegruppecb.SelectedItem.ToString
                query = query & " and gruppe= @gruppe "
            End If

            '=================================================AKTIV_INAKTIVE=================================================
            If My.Forms.zeefaktur.artikelneulisteaktivcb.CheckState = CheckState.Checked Then
                query = query & " and aktiv=0"
            End If
            If My.Forms.zeefaktur.artikelneulisteaktivcb.CheckState = CheckState.Unchecked Then
                query = query & " and aktiv=1"
            End If
            query = query & " order by artikelnummer asc"
            Dim command As New SqlClient.SqlCommand(query, connection)
            If groupFilter IsNot Nothing Then
                command.Parameters.AddWithValue("@gruppe", groupFilter)
            End If
            Dim reader As SqlClient.SqlDataReader
            Dim isActive As Boolean

            reader = command.ExecuteReader
            While reader.Read
                If reader("aktiv") = "1" Then
                    isActive = True
                Else
                    isActive = False
                End If

                My.Forms.zeefaktur.artikelneugrid.Rows.Add(reader("id").ToString, reader("artikelnummer").ToString, reader("name").ToString, reader("einzelpreis"), isActive)

            End While
            reader.Close()

            connection.Close()
        Catch ex As Exception
            Dim errorInfo As Exception = ex
            ReportError(errorInfo)
        End Try
        If My.Forms.zeefaktur.artikelneugrid.RowCount > 0 Then
            My.Forms.zeefaktur.artikelneugrid.Rows(0).Selected = True
            My.Forms.zeefaktur.artikelneugroup.Visible = True
            My.Forms.zeefaktur.artikelneuloeschenbutton.Visible = True
            My.Forms.zeefaktur.artikelneuaendernbutton.Visible = False
            LoadArticleDetails(My.Forms.zeefaktur.artikelneugrid.SelectedCells(0).Value)
        Else
            My.Forms.zeefaktur.artikelneugroup.Visible = False
            My.Forms.zeefaktur.artikelneuloeschenbutton.Visible = False
            My.Forms.zeefaktur.artikelneuaendernbutton.Visible = False

        End If
        My.Forms.zeefaktur.EventsEnabled = True
    End Sub

    Sub LoadArticleDetails(ByVal id As Long)
        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim query As String = ""

            builder.DataSource = My.Forms.zeefaktur.DatabaseServer
            builder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.zeefaktur.DatabaseUser
            builder.Password = My.Forms.zeefaktur.DatabasePassword
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New SqlClient.SqlCommand("" & id, connection)
            Dim reader As SqlClient.SqlDataReader

            reader = command.ExecuteReader
            While reader.Read
                My.Forms.zeefaktur.artikelneunametb.Text = reader("name")
                My.Forms.zeefaktur.artikelneuartikelnummertb.Text = reader("artikelnummer")
                If reader("aktiv") = "1" Then
                    My.Forms.zeefaktur.artikelneuaktivcb.Checked = True
                Else
                    My.Forms.zeefaktur.artikelneuaktivcb.Checked = False
                End If
                My.Forms.zeefaktur.artikelneubeschreibungtb.Text = reader("beschreibung")
                If reader("brutto") = "1" Then
                    My.Forms.zeefaktur.artikelneunettoradio.Checked = True
                Else
                    My.Forms.zeefaktur.artikelneubruttoradio.Checked = True
                End If
                My.Forms.zeefaktur.artikelneupreistb.Text = reader("einzelpreis")
                My.Forms.zeefaktur.artikelneumengetb.Text = reader("menge")
                My.Forms.zeefaktur.artikelneuversandtb.Text = reader("versand")
                My.Forms.zeefaktur.artikelneuartikelgruppecb.SelectedItem = reader("gruppe")
                My.Forms.zeefaktur.artikelneumwstgruppecb.SelectedItem = reader("mwstsatz")
                My.Forms.zeefaktur.artikelneuversandgruppecb.SelectedItem = reader("versandgruppe")
                My.Forms.zeefaktur.artikelneulaufzeitgruppecb.SelectedItem = reader("versandlaufzeit")
                If Not IsDBNull(reader("image")) Then
                    'lade bild
                    Try
                        Dim imageBytes As Byte() = reader("image")
                        My.Forms.zeefaktur.artikelneubildpb.Image = BytesToImage(imageBytes)
                        My.Forms.zeefaktur.artikelneubildpb.AccessibleDescription = "vorhanden"
                        My.Forms.zeefaktur.artikelneubildentfernenbutton.Visible = True
                    Catch imageError As Exception
                        My.Forms.zeefaktur.artikelneubildpb.Image = App.Resources.Resources2.keinbild
                        My.Forms.zeefaktur.artikelneubildpb.AccessibleDescription = "nicht vorhanden"
                        My.Forms.zeefaktur.artikelneubildentfernenbutton.Visible = False
                    End Try

                Else
                    My.Forms.zeefaktur.artikelneubildpb.Image = App.Resources.Resources2.keinbild
                    My.Forms.zeefaktur.artikelneubildpb.AccessibleDescription = "nicht vorhanden"
                    My.Forms.zeefaktur.artikelneubildentfernenbutton.Visible = False
                End If
                My.Forms.zeefaktur.artikelneustdrglegungscombo.SelectedIndex = reader("standart") - 1
                My.Forms.zeefaktur.artikelneustdzahlweisecombo.SelectedIndex = reader("zahlungsweise") - 1

            End While
            reader.Close()
            connection.Close()

            My.Forms.zeefaktur.artikelneuloeschenbutton.Visible = True
            My.Forms.zeefaktur.artikelneuaendernbutton.Text = ""
            My.Forms.zeefaktur.artikelneuaendernbutton.Values.Image = App.Resources.Resources2.disk
            My.Forms.zeefaktur.artikelneuneubutton.Text = "Neu anlegen"
            My.Forms.zeefaktur.artikelneuneubutton.Values.Image = App.Resources.Resources2.page_white_star
            My.Forms.zeefaktur.artikelneuaendernbutton.Visible = False
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Function BytesToImage(ByVal data As Byte()) As image
        Dim stream As New System.IO.MemoryStream(data)
        Dim result As image

        Try
            result = image.FromStream(stream)
        Catch ex As Exception
            Return Nothing
        End Try
        Return result

    End Function
    Function ImageToBytes(ByVal picture As image, ByVal format As System.Drawing.Imaging.ImageFormat) As Byte()
        Dim stream As New System.IO.MemoryStream
        picture.Save(stream, format)
        stream.Flush()
        Return stream.ToArray
    End Function


    Sub LoadCustomerGrid()
        My.Forms.zeefaktur.EventsEnabled = False
        Try

            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim query As String = ""

            builder.DataSource = My.Forms.zeefaktur.DatabaseServer
            builder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.zeefaktur.DatabaseUser
            builder.Password = My.Forms.zeefaktur.DatabasePassword
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            My.Forms.zeefaktur.kggrid.Rows.Clear()
            Dim command As New SqlClient.SqlCommand("", connection)
            Dim reader As SqlClient.SqlDataReader

            reader = command.ExecuteReader
            While reader.Read
                My.Forms.zeefaktur.kggrid.Rows.Add(reader("id").ToString, reader("name").ToString, reader("abwerbender").ToString)
            End While
            reader.Close()
            If My.Forms.zeefaktur.kggrid.SelectedRows.Count = 0 Then
                My.Forms.zeefaktur.kgdatengroup.Visible = False
                My.Forms.zeefaktur.kgloeschenbutton.Visible = False
                My.Forms.zeefaktur.kgaendernbutton.Visible = False
            Else
                My.Forms.zeefaktur.kgdatengroup.Visible = True
                My.Forms.zeefaktur.kgloeschenbutton.Visible = True
                My.Forms.zeefaktur.kgaendernbutton.Visible = False

                My.Forms.zeefaktur.kgnametb.Text = My.Forms.zeefaktur.kggrid.SelectedCells(1).Value.ToString
                If My.Forms.zeefaktur.kggrid.SelectedCells(2).Value.ToString = "" Then
                    My.Forms.zeefaktur.kgabwrgempfcb.Checked = False
                Else
                    My.Forms.zeefaktur.kgabwrgempfcb.Checked = True
                    Dim customerCommand As New SqlClient.SqlCommand("select * from kunde where id=@id", connection)
                    customerCommand.Parameters.AddWithValue("@id", My.Forms.zeefaktur.kggrid.SelectedCells(2).Value.ToString)
                    Dim customerReader As SqlClient.SqlDataReader

                    customerReader = customerCommand.ExecuteReader
                    While customerReader.Read
                        My.Forms.zeefaktur.kgname1lab.Text = customerReader("name").ToString
                        My.Forms.zeefaktur.kgname2lab.Text = customerReader("").ToString
                        My.Forms.zeefaktur.kgadr1lab.Text = customerReader("").ToString
                        My.Forms.zeefaktur.kgadr2lab.Text = customerReader("").ToString & " " & customerReader("").ToString & "  " & customerReader("").ToString
                        My.Forms.zeefaktur.kgkdnrlab.Text = customerReader("").ToString
                    End While
                    customerReader.Close()
                End If
            End If
            connection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
        My.Forms.zeefaktur.EventsEnabled = True

    End Sub

End Module
