Partial Module FormDataLoader
    ''' <summary>
    ''' Builds a document number for the customer id from the customer's rows in Ausgangsrechnungen.
    ''' Each row read overwrites the three parts, so only the last row returned counts, and the
    ''' query has no ORDER BY to fix which row that is. The result is year, then a two-digit month,
    ''' then the nr column padded to five digits. For example, a row with month 3 and nr 42 gives
    ''' the year followed by "0300042". It opens its own connection with the server, database and
    ''' login held on ContractForm.
    ''' </summary>
    Function GenerateDocumentNumber(ByVal id As Long) As String

        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()

            Dim command As New SqlClient.SqlCommand("SELECT datum, nr FROM Ausgangsrechnungen WHERE Kundennummer = " & id, connection)
            Dim reader As SqlClient.SqlDataReader
            ' These empty starting values are what the function returns when no row matches, so a
            ' customer without invoices gets "".
            Dim counterPart As String = ""
            Dim yearPart As String = ""
            Dim monthPart As String = ""
            reader = command.ExecuteReader

            While reader.Read
                yearPart = CDate(reader("datum")).Year.ToString
                monthPart = CDate(reader("datum")).Month.ToString
                ' Single-digit months get a leading zero so the month always takes two characters.
                ' For example, month 7 becomes "07", while month 11 stays "11".
                If monthPart.Length = 1 Then
                    monthPart = 0 & monthPart
                End If
                counterPart = reader("nr").ToString
                ' Leading zeros are added until the counter has at least five characters. For
                ' example, nr 42 becomes "00042", and a six-digit nr is left as it is.
                While counterPart.Length < 5
                    counterPart = "0" & counterPart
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
    ''' <summary>
    ''' Refills the article grid from artikel joined to its group, using the group and active
    ''' filters on the form. It then selects the first row and loads that article into the editor.
    ''' AutoRefresh is switched off for the reload and switched back on after the Try, so it is
    ''' restored even when the query fails.
    ''' </summary>
    Sub LoadArticleGrid()
        My.Forms.ContractForm.AutoRefresh = False

        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim query As String = ""
            Dim groupFilter As String = Nothing

            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            My.Forms.ContractForm.artikelneugrid.Rows.Clear()
            ' The join sits in a derived table so the outer WHERE can filter on the alias gruppe.
            ' "WHERE 1=1" lets each optional filter be appended with a plain " and".
            query = "SELECT * FROM (SELECT a.ID AS id, a.artikelnummer, a.name, a.einzelpreis, a.aktiv, g.name AS gruppe FROM artikel a LEFT JOIN artikelgruppe g ON g.id = a.gruppe_id) x WHERE 1=1"
            '=================================================GRUPPE====================================================
            If My.Forms.ContractForm.artikelneulistegruppecb.SelectedIndex <> 0 Then
                groupFilter = My.Forms.ContractForm.artikelneulistegruppecb.SelectedItem.ToString
                query = query & " and gruppe= @gruppe "
            End If

            '=================================================AKTIV_INAKTIVE=================================================
            If My.Forms.ContractForm.artikelneulisteaktivcb.CheckState = CheckState.Checked Then
                query = query & " and aktiv=1"
            End If
            query = query & " order by artikelnummer asc"
            Dim command As New SqlClient.SqlCommand(query, connection)
            ' The parameter is added only when the @gruppe placeholder was appended, which keeps
            ' the SQL and its parameters in step.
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

                ' Cell 0 holds the article id, which the selection code below passes to
                ' LoadArticleDetails.
                My.Forms.ContractForm.artikelneugrid.Rows.Add(reader("id").ToString, reader("artikelnummer").ToString, reader("name").ToString, reader("einzelpreis"), isActive)

            End While
            reader.Close()

            connection.Close()
        Catch ex As Exception
            Dim errorInfo As Exception = ex
            ReportError(errorInfo)
        End Try
        ' This runs whether or not the query succeeded. An empty grid hides the detail group and
        ' both buttons. Otherwise the first row is selected and its details are loaded. The change
        ' button stays hidden in both branches.
        If My.Forms.ContractForm.artikelneugrid.RowCount > 0 Then
            My.Forms.ContractForm.artikelneugrid.Rows(0).Selected = True
            My.Forms.ContractForm.artikelneugroup.Visible = True
            My.Forms.ContractForm.artikelneuloeschenbutton.Visible = True
            My.Forms.ContractForm.artikelneuaendernbutton.Visible = False
            LoadArticleDetails(My.Forms.ContractForm.artikelneugrid.SelectedRows(0).Cells(0).Value)
        Else
            My.Forms.ContractForm.artikelneugroup.Visible = False
            My.Forms.ContractForm.artikelneuloeschenbutton.Visible = False
            My.Forms.ContractForm.artikelneuaendernbutton.Visible = False

        End If
        My.Forms.ContractForm.AutoRefresh = True
    End Sub

    ''' <summary>
    ''' Fills the article editor from one artikel row joined with its group, VAT rate, shipping
    ''' group and term lookups. The four combo boxes are set by the looked-up names rather than by
    ''' ids. Afterwards it resets the button captions and icons and hides the change button.
    ''' LoadArticleGrid calls this for the row it selects.
    ''' </summary>
    Sub LoadArticleDetails(ByVal id As Long)
        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim query As String = ""

            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            ' The computed brutto column is 1 when nettobrutto equals the @netto parameter and 0
            ' otherwise. A 1 checks artikelneunettoradio, and anything else checks
            ' artikelneubruttoradio.
            Dim command As New SqlClient.SqlCommand("SELECT a.*, CASE WHEN a.nettobrutto = @netto THEN 1 ELSE 0 END AS brutto, g.name AS gruppe, m.name AS mwstsatz, v.name AS versandgruppe, l.name AS versandlaufzeit, a.bild AS image FROM artikel a LEFT JOIN artikelgruppe g ON g.id = a.gruppe_id LEFT JOIN mwst m ON m.id = a.mwst_id LEFT JOIN versandgruppe v ON v.id = a.versandgruppe_id LEFT JOIN altlaufzeitartikel l ON l.ID = a.laufzeit_id WHERE a.ID=" & id, connection)
            command.Parameters.AddWithValue("@netto", StringDecoder.Decode("Pűɷͤ"))
            Dim reader As SqlClient.SqlDataReader

            reader = command.ExecuteReader
            While reader.Read
                My.Forms.ContractForm.artikelneunametb.Text = reader("name")
                My.Forms.ContractForm.artikelneuartikelnummertb.Text = reader("artikelnummer")
                If reader("aktiv") = "1" Then
                    My.Forms.ContractForm.artikelneuaktivcb.Checked = True
                Else
                    My.Forms.ContractForm.artikelneuaktivcb.Checked = False
                End If
                My.Forms.ContractForm.artikelneubeschreibungtb.Text = reader("beschreibung")
                If reader("brutto") = "1" Then
                    My.Forms.ContractForm.artikelneunettoradio.Checked = True
                Else
                    My.Forms.ContractForm.artikelneubruttoradio.Checked = True
                End If
                My.Forms.ContractForm.artikelneupreistb.Text = reader("einzelpreis")
                My.Forms.ContractForm.artikelneumengetb.Text = reader("menge")
                My.Forms.ContractForm.artikelneuversandtb.Text = reader("versand")
                My.Forms.ContractForm.artikelneuartikelgruppecb.SelectedItem = reader("gruppe")
                My.Forms.ContractForm.NewArticleVatGroupComboBox.SelectedItem = reader("mwstsatz")
                My.Forms.ContractForm.artikelneuversandgruppecb.SelectedItem = reader("versandgruppe")
                My.Forms.ContractForm.artikelneulaufzeitgruppecb.SelectedItem = reader("versandlaufzeit")
                ' A DBNull image and an exception while loading it both show the keinbild
                ' placeholder, hide the remove button and set AccessibleDescription to "nicht
                ' vorhanden". A loaded image sets it to "vorhanden". BytesToImage returns Nothing
                ' instead of throwing on undecodable bytes, so the inner Catch only sees failures
                ' such as the Byte() conversion.
                If Not IsDBNull(reader("image")) Then
                    'lade bild
                    Try
                        Dim imageBytes As Byte() = reader("image")
                        My.Forms.ContractForm.artikelneubildpb.Image = BytesToImage(imageBytes)
                        My.Forms.ContractForm.artikelneubildpb.AccessibleDescription = "vorhanden"
                        My.Forms.ContractForm.artikelneubildentfernenbutton.Visible = True
                    Catch imageError As Exception
                        My.Forms.ContractForm.artikelneubildpb.Image = App.Resources.Resources2.keinbild
                        My.Forms.ContractForm.artikelneubildpb.AccessibleDescription = "nicht vorhanden"
                        My.Forms.ContractForm.artikelneubildentfernenbutton.Visible = False
                    End Try

                Else
                    My.Forms.ContractForm.artikelneubildpb.Image = App.Resources.Resources2.keinbild
                    My.Forms.ContractForm.artikelneubildpb.AccessibleDescription = "nicht vorhanden"
                    My.Forms.ContractForm.artikelneubildentfernenbutton.Visible = False
                End If
                ' standart and zahlungsweise are stored 1-based, while combo indexes are 0-based.
                ' For example, a stored 1 selects the first entry.
                My.Forms.ContractForm.artikelneustdrglegungscombo.SelectedIndex = reader("standart") - 1
                My.Forms.ContractForm.artikelneustdzahlweisecombo.SelectedIndex = reader("zahlungsweise") - 1

            End While
            reader.Close()
            connection.Close()

            ' After loading, the form is put back into its viewing state with the delete button
            ' shown and the change button hidden.
            My.Forms.ContractForm.artikelneuloeschenbutton.Visible = True
            My.Forms.ContractForm.artikelneuaendernbutton.Text = "Ändern"
            My.Forms.ContractForm.artikelneuaendernbutton.Values.Image = App.Resources.Resources2.disk
            My.Forms.ContractForm.artikelneuneubutton.Text = StringDecoder.Decode("mŧɴ")
            My.Forms.ContractForm.artikelneuneubutton.Values.Image = App.Resources.Resources2.page_white_star
            My.Forms.ContractForm.artikelneuaendernbutton.Visible = False
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the bytes in a MemoryStream and decodes them as an image, returning Nothing if
    ''' decoding fails. The stream is left open because an image created with Image.FromStream needs
    ''' its stream for as long as the image is used.
    ''' </summary>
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
    ''' <summary>
    ''' Encodes the picture in the given format into memory. ToArray returns the whole written
    ''' buffer whatever the stream position is.
    ''' </summary>
    Function ImageToBytes(ByVal picture As image, ByVal format As System.Drawing.Imaging.ImageFormat) As Byte()
        Dim stream As New System.IO.MemoryStream
        picture.Save(stream, format)
        stream.Flush()
        Return stream.ToArray
    End Function


    ''' <summary>
    ''' Refills kggrid with all customer groups sorted by name, then shows the data of the grid's
    ''' selected row. If that group has a value in abwerbender, the matching customer from Kunden is
    ''' looked up and shown in the labels. The same connection serves both queries, and AutoRefresh
    ''' is restored after the Try as in LoadArticleGrid.
    ''' </summary>
    Sub LoadCustomerGrid()
        My.Forms.ContractForm.AutoRefresh = False
        Try

            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim query As String = ""

            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            My.Forms.ContractForm.kggrid.Rows.Clear()
            Dim command As New SqlClient.SqlCommand("SELECT id, name, abwerbender FROM kundengruppe ORDER BY name", connection)
            Dim reader As SqlClient.SqlDataReader

            reader = command.ExecuteReader
            While reader.Read
                My.Forms.ContractForm.kggrid.Rows.Add(reader("id").ToString, reader("name").ToString, reader("abwerbender").ToString)
            End While
            reader.Close()
            ' The panel depends on whatever row the grid selects after the reload. With no
            ' selection the detail group and buttons are hidden. Otherwise SelectedCells(1) is
            ' read as the name and SelectedCells(2) as abwerbender, following the column order
            ' used in Rows.Add.
            If My.Forms.ContractForm.kggrid.SelectedRows.Count = 0 Then
                My.Forms.ContractForm.kgdatengroup.Visible = False
                My.Forms.ContractForm.kgloeschenbutton.Visible = False
                My.Forms.ContractForm.kgaendernbutton.Visible = False
            Else
                My.Forms.ContractForm.kgdatengroup.Visible = True
                My.Forms.ContractForm.kgloeschenbutton.Visible = True
                My.Forms.ContractForm.kgaendernbutton.Visible = False

                My.Forms.ContractForm.CustomerNameTextBox.Text = My.Forms.ContractForm.kggrid.SelectedCells(1).Value.ToString
                ' An empty abwerbender clears the checkbox and skips the lookup. A DBNull value
                ' becomes "" through ToString, so it is handled the same way.
                If My.Forms.ContractForm.kggrid.SelectedCells(2).Value.ToString = "" Then
                    My.Forms.ContractForm.ConfirmationCheckBox.Checked = False
                Else
                    My.Forms.ContractForm.ConfirmationCheckBox.Checked = True
                    ' The first reader was closed above before this second command runs on the
                    ' same connection, because a connection can only have one open reader unless
                    ' multiple active result sets are enabled.
                    Dim customerCommand As New SqlClient.SqlCommand("select * from Kunden where HAUPTNUMMER=@id", connection)
                    customerCommand.Parameters.AddWithValue("@id", My.Forms.ContractForm.kggrid.SelectedCells(2).Value.ToString)
                    Dim customerReader As SqlClient.SqlDataReader

                    customerReader = customerCommand.ExecuteReader
                    ' If several customers share the number, the last one read stays in the
                    ' labels. If none match, the labels keep their previous text.
                    While customerReader.Read
                        My.Forms.ContractForm.kgname1lab.Text = customerReader("name").ToString
                        My.Forms.ContractForm.kgname2lab.Text = customerReader("VORNAME").ToString
                        My.Forms.ContractForm.kgadr1lab.Text = customerReader("strasse").ToString
                        ' The second address line is postcode, one space, town, two spaces, then
                        ' the lkz value.
                        My.Forms.ContractForm.kgadr2lab.Text = customerReader("plz").ToString & " " & customerReader("ort").ToString & "  " & customerReader("lkz").ToString
                        My.Forms.ContractForm.CustomerNumberLabel.Text = customerReader("HAUPTNUMMER").ToString
                    End While
                    customerReader.Close()
                End If
            End If
            connection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
        My.Forms.ContractForm.AutoRefresh = True

    End Sub

End Module
