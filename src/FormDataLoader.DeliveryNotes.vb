Partial Module FormDataLoader

    ''' <summary>
    ''' Refills lieferscheingrid with delivery notes joined to their KUNDEN row, newest id first.
    ''' SQL narrows the rows by date range, printed state and locked state. A type filter from the
    ''' radio buttons is then applied in code. The grid is cleared before the query runs, so after a
    ''' failure the grid stays empty or keeps only the rows added before the error.
    ''' </summary>
    Public Sub LoadDeliveryNotes()
        Try
            Dim verbindung As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim anfrage As String = StringDecoder.Decode("")
            Dim lieferschein_typ As String = StringDecoder.Decode("")
            Dim bearbeitungszustand_fakt As String = StringDecoder.Decode("")
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            verbindung.ConnectionString = builder.ConnectionString
            verbindung.Open()
            My.Forms.ContractForm.lieferscheingrid.Rows.Clear()
            ' The upper bound is lsbispicker plus one day, so notes filed on the end date are
            ' included. Both bounds use the first 10 characters of the picker's ToString, so their
            ' form follows the current culture's date format.
            anfrage = "SELECT lieferschein.idlieferschein AS id, CAST(lieferschein.idlieferschein AS nvarchar(255)) AS lnummer, lieferschein.*, KUNDEN.* FROM lieferschein INNER JOIN KUNDEN ON KUNDEN.nr = lieferschein.idkunde WHERE lieferschein.abgelegt <= '" & My.Forms.ContractForm.lsbispicker.Value.AddDays(1).ToString().Substring(0, 10) & "' AND lieferschein.abgelegt >= '" & My.Forms.ContractForm.lsvonpicker.Value.ToString().Substring(0, 10) & StringDecoder.Decode("%ġ")
            ' The three-state check boxes filter only when Checked or Unchecked. Indeterminate
            ' adds no condition, so both printed and unprinted notes are listed; the same holds
            ' for gesperrt below.
            Select Case My.Forms.ContractForm.PrintedCheckBox.CheckState
                Case CheckState.Checked
                    anfrage = anfrage & " AND lieferschein.gedruckt = 'True'"
                Case CheckState.Unchecked
                    anfrage = anfrage & " AND lieferschein.gedruckt <> 'True'"
            End Select
            Select Case My.Forms.ContractForm.lsgesperrtcb.CheckState
                Case CheckState.Checked
                    anfrage = anfrage & " AND lieferschein.gesperrt = 'True'"
                Case CheckState.Unchecked
                    anfrage = anfrage & " AND lieferschein.gesperrt <> 'True'"
            End Select
            Dim bild_ls As Image = App.Resources.Resources2.NULL
            Dim bild_rechnung As Image = App.Resources.Resources2.NULL
            anfrage = anfrage & " ORDER BY lieferschein.idlieferschein DESC"
            Dim befehl As New SqlClient.SqlCommand(anfrage, verbindung)
            Dim leser As SqlClient.SqlDataReader = befehl.ExecuteReader
            While leser.Read
                ' Each row's document type comes from GetDocumentType and is compared against the
                ' radio button of its kind below.
                lieferschein_typ = GetDocumentType(leser(StringDecoder.Decode("kť")))
                ' In VB And binds tighter than Or, so each type is paired with its own radio
                ' button. A checked lsegalradio accepts every row whatever its type.
                If lieferschein_typ = StringDecoder.Decode("CŃ") And My.Forms.ContractForm.lsauftragradio.Checked = True Or lieferschein_typ = StringDecoder.Decode("Cņ") And My.Forms.ContractForm.lsangebotradio.Checked = True Or lieferschein_typ = StringDecoder.Decode("W") And My.Forms.ContractForm.lsvertragradio.Checked = True Or lieferschein_typ = StringDecoder.Decode("S") And My.Forms.ContractForm.lsrechnungradio.Checked = True Or lieferschein_typ = StringDecoder.Decode("L") And My.Forms.ContractForm.lsmanuellradio.Checked = True Or lieferschein_typ = StringDecoder.Decode("J") And My.Forms.ContractForm.lskombiradio.Checked = True Or My.Forms.ContractForm.lsegalradio.Checked = True Then

                    ' Both icons are reset for every accepted row, so one row's lock or printer
                    ' icon never carries over to the next.
                    If leser("gesperrt") = StringDecoder.Decode("Pűɷͤ") Then
                        bild_ls = App.Resources.Resources2.lock_small
                    Else
                        bild_ls = App.Resources.Resources2.NULL
                    End If

                    If leser("gedruckt") = StringDecoder.Decode("Pűɷͤ") Then
                        bild_rechnung = App.Resources.Resources2.printer
                    Else
                        bild_rechnung = App.Resources.Resources2.NULL
                    End If

                    ' Builds the summary column by joining the name, NAME2, street and three
                    ' address columns with decoded separators.
                    bearbeitungszustand_fakt = leser(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode("-") + leser("NAME2") + StringDecoder.Decode("-") + leser("strasse") + StringDecoder.Decode("-") + leser(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + leser(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + leser(StringDecoder.Decode("lŰɵ"))

                    ' Columns in order: the id as text, lock icon, printer icon, type, the same id
                    ' as a Double, lnummer and the summary.
                    My.Forms.ContractForm.lieferscheingrid.Rows.Add(leser(StringDecoder.Decode("kť")).ToString, bild_ls, bild_rechnung, lieferschein_typ, CDbl(leser(StringDecoder.Decode("kť"))), leser("lnummer"), bearbeitungszustand_fakt)
                End If
            End While
            leser.Close()
            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads one delivery note by its id through a parameter and fills the detail controls.
    ''' AutoRefresh is off during the load and is set back to True afterwards, even after an error,
    ''' because the Catch handles the exception. If no row matches, the controls keep their previous
    ''' values.
    ''' </summary>
    Public Sub ShowCustomerDetails(ByVal mfk_nummer As Long)
        My.Forms.ContractForm.AutoRefresh = False
        Try
            Dim verbindung As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim anfrage As String = StringDecoder.Decode("")
            Dim lieferschein_typ As String = StringDecoder.Decode("")
            Dim bezahlzustand As String = StringDecoder.Decode("")
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            verbindung.ConnectionString = builder.ConnectionString
            verbindung.Open()
            anfrage = "SELECT lieferschein.idlieferschein AS id, CAST(lieferschein.idlieferschein AS nvarchar(255)) AS lnummer, lieferschein.*, KUNDEN.* FROM lieferschein INNER JOIN KUNDEN ON KUNDEN.nr = lieferschein.idkunde WHERE lieferschein.idlieferschein = @nr"
            Dim befehl As New SqlClient.SqlCommand(anfrage, verbindung)
            befehl.Parameters.AddWithValue("@nr", mfk_nummer)
            Dim leser As SqlClient.SqlDataReader = befehl.ExecuteReader
            While leser.Read
                ' A locked note hides the address button and makes the remarks, text and date
                ' controls read-only. An unlocked note enables them again, so the state from a
                ' previously shown note is always overwritten.
                If leser("gesperrt") = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.lsanschriftaendernbutton.Visible = False
                    My.Forms.ContractForm.lsbemerkungentb.ReadOnly = True
                    My.Forms.ContractForm.lstexttb.ReadOnly = True
                    My.Forms.ContractForm.lsdatumpicker.Enabled = False
                Else
                    My.Forms.ContractForm.lsanschriftaendernbutton.Visible = True
                    My.Forms.ContractForm.lsbemerkungentb.ReadOnly = False
                    My.Forms.ContractForm.lstexttb.ReadOnly = False
                    My.Forms.ContractForm.lsdatumpicker.Enabled = True
                End If
                My.Forms.ContractForm.lskundennummerlab.Text = leser("lnummer") + StringDecoder.Decode("#ĭȡ") + leser(StringDecoder.Decode("lų")).ToString
                My.Forms.ContractForm.lsnamelab.Text = leser(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.ContractForm.lsvornamelab.Text = leser("NAME2")
                My.Forms.ContractForm.lsanschriftlab.Text = leser("strasse")
                My.Forms.ContractForm.lsortlab.Text = leser(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + leser(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + leser(StringDecoder.Decode("lŰɵ"))
                ' The stored date becomes the picker's value directly, so a null abgelegt column
                ' fails the conversion and goes to ReportError.
                My.Forms.ContractForm.lsdatumpicker.Value = leser("abgelegt")
                My.Forms.ContractForm.lsbemerkungentb.Text = leser("bemerkung")
                My.Forms.ContractForm.lstexttb.Text = leser(StringDecoder.Decode("pŦɺ͵"))
            End While
            leser.Close()
            verbindung.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        My.Forms.ContractForm.AutoRefresh = True
    End Sub

    ''' <summary>
    ''' Sets the position controls' editability from the selected delivery note, then refills
    ''' lsposgrid with that note's positions. IsReady is False for the whole load. The selected-cell
    ''' reads here and at fak_nummer are outside the Try, so calling with no selected cell throws to
    ''' the caller.
    ''' </summary>
    Public Sub LoadPositions()
        If HasMatchingRecord(My.Forms.ContractForm.lieferscheingrid.SelectedCells(0).Value) = False Then
            My.Forms.ContractForm.lsposartikelgruppecombo.Enabled = True
            My.Forms.ContractForm.lsposartikelnummercombo.Enabled = True
            My.Forms.ContractForm.PositionQuantityBox.ReadOnly = False
            My.Forms.ContractForm.lsposnametb.ReadOnly = False
            My.Forms.ContractForm.lsposbeschreibungtb.ReadOnly = False
        Else
            My.Forms.ContractForm.lsposartikelgruppecombo.Enabled = False
            My.Forms.ContractForm.lsposartikelnummercombo.Enabled = False
            My.Forms.ContractForm.PositionQuantityBox.ReadOnly = True
            My.Forms.ContractForm.lsposnametb.ReadOnly = True
            My.Forms.ContractForm.lsposbeschreibungtb.ReadOnly = True
        End If
        My.Forms.ContractForm.IsReady = False
        Try
            Dim verbindung As New SqlClient.SqlConnection
            ' A second connection is needed because the first is busy with the open positions
            ' reader while the Rechnungen lookup runs.
            Dim verbindung2 As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim fak_nummer As Long = My.Forms.ContractForm.lieferscheingrid.SelectedCells(0).Value
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            verbindung.ConnectionString = builder.ConnectionString
            verbindung.Open()
            verbindung2.ConnectionString = builder.ConnectionString
            verbindung2.Open()
            Dim befehl As New SqlClient.SqlCommand("SELECT * FROM zefa_anfragetext WHERE idlieferschein = @nr ORDER BY id", verbindung)
            befehl.Parameters.AddWithValue("@nr", fak_nummer)
            Dim leser As SqlClient.SqlDataReader = befehl.ExecuteReader
            My.Forms.ContractForm.lsposgrid.Rows.Clear()
            Dim menge_mpm As String
            Dim referenznummer As String
            Dim position As String
            Dim aufstreck_mpm As String
            While leser.Read()
                referenznummer = StringDecoder.Decode("")
                position = StringDecoder.Decode("")
                aufstreck_mpm = StringDecoder.Decode("")
                ' The four amenge columns are checked in order and each non-null one replaces the
                ' reference set before it. When several are filled, the last one wins.
                If Information.IsDBNull(leser("amenge01")) = False Then
                    referenznummer = StringDecoder.Decode("W") & leser("amenge01").ToString
                End If
                If Information.IsDBNull(leser("amenge02")) = False Then
                    referenznummer = StringDecoder.Decode("CŃ") & leser("amenge02").ToString
                End If
                If Information.IsDBNull(leser("amenge03")) = False Then
                    referenznummer = StringDecoder.Decode("Cņ") & leser("amenge03").ToString
                End If
                If Information.IsDBNull(leser("amenge04")) = False Then
                    Dim befehl2 As New SqlClient.SqlCommand("SELECT * FROM Rechnungen WHERE ID = " & leser("amenge04").ToString, verbindung2)
                    Dim leser2_2 As SqlClient.SqlDataReader = befehl2.ExecuteReader()
                    Do While leser2_2.Read()
                        aufstreck_mpm = leser2_2("Nummer").ToString
                        ' Nummer is left-padded with a decoded character to at least 5 characters,
                        ' and the value read into position is padded to at least 2. The reference
                        ' is the decoded prefix, another Rechnungen column, position and the
                        ' padded number, in that order.
                        Do While aufstreck_mpm.Length < 5
                            aufstreck_mpm = StringDecoder.Decode("1") & aufstreck_mpm
                        Loop
                        position = leser2_2(StringDecoder.Decode("hūɭͣѵ")).ToString
                        If position.Length = 1 Then
                            position = StringDecoder.Decode("1") & position
                        End If
                        referenznummer = StringDecoder.Decode("Pņ") & leser2_2(StringDecoder.Decode("nŢɪͳ")).ToString & position & aufstreck_mpm
                    Loop
                    leser2_2.Close()
                End If
                ' Shortens the formatted quantity. Up to two trailing characters are dropped while
                ' the value stays the same, then the last two characters are dropped if the value
                ' is whole. Example: if the formatted text is 3.000, it becomes 3.00, then 3.0,
                ' then 3. With 2.510, only the first step applies, giving 2.51.
                menge_mpm = FormatDecimal(leser(StringDecoder.Decode("hšɭͥѤ")), 4, 3)
                If CDec(menge_mpm) = CDec(menge_mpm.Substring(0, menge_mpm.Length - 1)) Then
                    menge_mpm = menge_mpm.Substring(0, menge_mpm.Length - 1)
                End If
                If CDec(menge_mpm) = CDec(menge_mpm.Substring(0, menge_mpm.Length - 1)) Then
                    menge_mpm = menge_mpm.Substring(0, menge_mpm.Length - 1)
                End If
                If CDec(CInt(menge_mpm)) = CDec(menge_mpm) Then
                    menge_mpm = menge_mpm.Substring(0, menge_mpm.Length - 2)
                End If
                ' First column is the row's id column as text, then the trimmed quantity, article
                ' number, name, the built reference and the description.
                My.Forms.ContractForm.lsposgrid.Rows.Add(CStr(leser(StringDecoder.Decode("kť"))), menge_mpm, leser("artikelnummer"), leser(StringDecoder.Decode("jŢɯͤ")), referenznummer, leser("beschreibung"))
            End While
            leser.Close()
            verbindung2.Close()
            verbindung.Close()
        Catch ex As Exception
        End Try
        ' Setting ScrollBars to None and then Vertical makes the grid apply its vertical scroll
        ' bar again for the new rows. The lower group shows only when there is at least one
        ' position.
        If My.Forms.ContractForm.lsposgrid.Rows.Count > 0 Then
            My.Forms.ContractForm.lsposuntengroup.Visible = True
            My.Forms.ContractForm.lsposgrid.ScrollBars = ScrollBars.None
            My.Forms.ContractForm.lsposgrid.ScrollBars = ScrollBars.Vertical
        Else
            My.Forms.ContractForm.lsposuntengroup.Visible = False
        End If
        My.Forms.ContractForm.IsReady = True
    End Sub

End Module
