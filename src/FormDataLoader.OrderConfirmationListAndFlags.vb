Imports System.Data.SqlClient

Partial Module FormDataLoader

    ''' <summary>
    ''' Counts the zefa_anfragetext rows of one anr and reduces them to a one-letter code. Four
    ''' quantity counters track which amount columns are filled, and as_anz5 counts rows that have
    ''' none of the four reference columns. The mapping is crossed: amenge01 feeds as_anz4, amenge02
    ''' as_anz1, amenge03 as_anz2 and amenge04 as_anz3. For example, three rows that each have only
    ''' amenge02 plus an rgnr give as_anz1 = 3 and the rest 0, which selects the first decoded code.
    ''' </summary>
    Public Function GetDocumentType(ByVal as_anr As Long) As String

        ' Stays empty if anything in the Try fails, so callers get "" rather than a code after an
        ' error has been reported.
        Dim as_belegart As String = ""
        Try

            Dim sqlConn As New SqlConnection
            Dim connSB As New SqlConnectionStringBuilder

            ' Every method in this module builds its connection afresh from the same four
            ' ContractForm properties, so changing those properties affects the next call of any
            ' of them.
            connSB.DataSource = My.Forms.ContractForm.ServerName
            connSB.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connSB.IntegratedSecurity = False
            connSB.UserID = My.Forms.ContractForm.UserName
            connSB.Password = My.Forms.ContractForm.Password

            sqlConn.ConnectionString = connSB.ConnectionString
            sqlConn.Open()

            Dim sqlReader As SqlDataReader
            Dim as_anz1 As Integer = 0
            Dim as_anz2 As Integer = 0
            Dim as_anz3 As Integer = 0
            Dim as_anz4 As Integer = 0
            Dim as_anz5 As Integer = 0

            ' The anr is concatenated into the SQL as a number, so only Long values reach the
            ' query text.
            Dim MySqlCommand = New SqlCommand("SELECT * FROM zefa_anfragetext WHERE anr=" & as_anr, sqlConn)
            sqlReader = MySqlCommand.ExecuteReader()
            While sqlReader.Read()
                If Not IsDBNull(sqlReader("amenge01")) Then
                    as_anz4 = as_anz4 + 1
                End If
                If Not IsDBNull(sqlReader("amenge02")) Then
                    as_anz1 = as_anz1 + 1
                End If
                If Not IsDBNull(sqlReader("amenge03")) Then
                    as_anz2 = as_anz2 + 1
                End If
                If Not IsDBNull(sqlReader("amenge04")) Then
                    as_anz3 = as_anz3 + 1
                End If
                ' Because VB's And does not short-circuit, all four columns are read for every
                ' row. The row counts here only when all four are null, meaning it has no invoice,
                ' delivery, line or reference number.
                If IsDBNull(sqlReader("rgnr")) And IsDBNull(sqlReader("lsnr")) And IsDBNull(sqlReader("anrzeilen")) And IsDBNull(sqlReader("bazeilen")) Then
                    as_anz5 = as_anz5 + 1
                End If
            End While
            sqlReader.Close()
            ' No amount column is filled in any row, which also covers an anr with no rows at all;
            ' this gives "L" regardless of as_anz5.
            If as_anz4 = 0 And as_anz1 = 0 And as_anz2 = 0 And as_anz3 = 0 Then
                as_belegart = "L"
            Else
                ' Each single-letter branch requires exactly one amount column to be in use and no
                ' row counted in as_anz5. For example, as_anz1 = 2 with as_anz5 = 1 falls through
                ' to "J".
                If as_anz1 > 0 And as_anz3 = 0 And as_anz4 = 0 And as_anz5 = 0 And as_anz2 = 0 Then
                    as_belegart = StringDecoder.Decode("CŃ")
                Else
                    If as_anz1 = 0 And as_anz2 = 0 And as_anz3 > 0 And as_anz4 = 0 And as_anz5 = 0 Then
                        as_belegart = "S"
                    Else
                        If as_anz1 = 0 And as_anz2 = 0 And as_anz3 = 0 And as_anz4 > 0 And as_anz5 = 0 Then
                            as_belegart = "W"
                        Else
                            If as_anz1 = 0 And as_anz2 > 0 And as_anz3 = 0 And as_anz4 = 0 And as_anz5 = 0 Then
                                as_belegart = StringDecoder.Decode("Cņ")
                            Else
                                ' Any mix of two or more amount columns, or a single column
                                ' alongside unreferenced rows, ends up here.
                                as_belegart = "J"
                            End If
                        End If
                    End If
                End If
            End If
            sqlConn.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        Return as_belegart

    End Function

    ''' <summary>
    ''' Looks up one zefa_kunden row by lnummer and writes its fields into the customer labels on
    ''' ContractForm. The lookup is parameterised, so the text is passed as is. If several rows
    ''' match, each one overwrites the labels and the last row read wins; if none match, the labels
    ''' keep their previous text.
    ''' </summary>
    Public Sub FillCustomerLabels(ByVal lnummer As String)

        Try

            Dim sqlConn As New SqlConnection
            Dim connSB As New SqlConnectionStringBuilder

            connSB.DataSource = My.Forms.ContractForm.ServerName
            connSB.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connSB.IntegratedSecurity = False
            connSB.UserID = My.Forms.ContractForm.UserName
            connSB.Password = My.Forms.ContractForm.Password

            sqlConn.ConnectionString = connSB.ConnectionString
            sqlConn.Open()

            Dim sqlReader As SqlDataReader

            Dim MySqlCommand = New SqlCommand("SELECT * FROM zefa_kunden WHERE lnummer=@lnummer", sqlConn)
            MySqlCommand.Parameters.AddWithValue("@lnummer", lnummer)
            sqlReader = MySqlCommand.ExecuteReader()
            While sqlReader.Read()
                ' Combines the lnummer column, a decoded separator and a second column into one
                ' label text.
                My.Forms.ContractForm.lskundennummerlab.Text = sqlReader("lnummer") + StringDecoder.Decode("#ĭȡ") + sqlReader(StringDecoder.Decode("lų")).ToString()
                My.Forms.ContractForm.lsnamelab.Text = sqlReader(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.ContractForm.lsvornamelab.Text = sqlReader("name2")
                My.Forms.ContractForm.lsanschriftlab.Text = sqlReader("strasse")
                ' Three columns are joined with "," and "!" into a single location line.
                My.Forms.ContractForm.lsortlab.Text = sqlReader(StringDecoder.Decode("oũɻ")) + "," + sqlReader(StringDecoder.Decode("sŮɻ")) + "!" + sqlReader(StringDecoder.Decode("lŰɵ"))
            End While

            sqlReader.Close()

            ' Closes only when still open; an exception before this point leaves the connection to
            ' the catch path.
            If Not sqlConn.State = ConnectionState.Closed Then
                sqlConn.Close()
            End If

        Catch ex As Exception
            ReportError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the scalar read for this anr equals the decoded comparison value. The
    ''' default False is returned when no row matches, because ExecuteScalar then yields Nothing,
    ''' and also after an exception has been reported.
    ''' </summary>
    Public Function HasMatchingRecord(ByVal lanr As Long) As Boolean

        Dim as_anrok As Boolean

        Dim sqlConn As New SqlConnection
        Dim connSB As New SqlConnectionStringBuilder

        Try
            connSB.DataSource = My.Forms.ContractForm.ServerName
            connSB.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connSB.IntegratedSecurity = False
            connSB.UserID = My.Forms.ContractForm.UserName
            connSB.Password = My.Forms.ContractForm.Password

            sqlConn.ConnectionString = connSB.ConnectionString
            sqlConn.Open()

            ' The row must match both the fixed ebene0 literal and the given anr; only the first
            ' row's anr is read.
            Dim MySqlCommand = New SqlCommand("SELECT anr FROM zefa_anfragekopf WHERE (ebene0='Pű')  AND anr=" & lanr, sqlConn)
            If MySqlCommand.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                as_anrok = True
            Else
                as_anrok = False
            End If

            sqlConn.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        Return as_anrok
    End Function

    ''' <summary>
    ''' Splits the input at its first "." into two search values and returns the anr of the first
    ''' zefa_anfragekopf row whose rgnr equals either value. With no match, ExecuteScalar returns
    ''' Nothing and as_anr is 0; after an exception the result is also 0.
    ''' </summary>
    Public Function QueryLongFromText(ByVal as_belart As String) As Long

        Dim as_anr As Long


        Dim sqlConn As New SqlConnection
        Dim connSB As New SqlConnectionStringBuilder

        Try
            Dim belart0 As Boolean = False

            connSB.DataSource = My.Forms.ContractForm.ServerName
            connSB.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connSB.IntegratedSecurity = False
            connSB.UserID = My.Forms.ContractForm.UserName
            connSB.Password = My.Forms.ContractForm.Password

            sqlConn.ConnectionString = connSB.ConnectionString
            sqlConn.Open()

            Dim as_lsnr As String = ""
            Dim as_rgnr As String = ""

            ' Characters before the first "." build as_lsnr and later ones build as_rgnr, with
            ' every "!" dropped. Further dots are skipped because belart0 never resets. For
            ' example, "12!3.45" gives "123" and "45", and input without a dot leaves as_rgnr
            ' empty.
            For i As Long = 0 To as_belart.Length - 1
                If as_belart.Substring(i, 1) = "." Then
                    belart0 = True
                Else
                    If belart0 = False Then
                        If Not as_belart.Substring(i, 1) = "!" Then
                            as_lsnr = as_lsnr & as_belart.Substring(i, 1)
                        End If
                    Else
                        If Not as_belart.Substring(i, 1) = "!" Then
                            as_rgnr = as_rgnr & as_belart.Substring(i, 1)
                        End If
                    End If
                End If
            Next

            ' Both parameters are compared with the rgnr column.
            Dim MySqlCommand = New SqlCommand("SELECT anr FROM zefa_anfragekopf WHERE (rgnr=@lsnr) OR (rgnr=@rgnr)", sqlConn)
            MySqlCommand.Parameters.AddWithValue("@lsnr", as_lsnr)
            MySqlCommand.Parameters.AddWithValue("@rgnr", as_rgnr)
            as_anr = MySqlCommand.ExecuteScalar()

        Catch ex As Exception
            ReportError(ex)
        End Try

        Return as_anr
    End Function

    ''' <summary>
    ''' Reads the integer stufe of one anr and tests one flag in it, treating bits 1 to 12 as flags
    ''' numbered by their power of two. Bit 0 (value 1) is never decoded, so as_bit(0) and
    ''' GetBit(anr, 0) are always False. An lpos outside 0..12 throws, which is reported and returns
    ''' False.
    ''' </summary>
    Public Function GetBit(ByVal as_anr As Long, ByVal lpos As Long) As Boolean

        Dim as_bitok As Boolean

        Try
            Dim sqlConn As New SqlConnection
            Dim connSB As New SqlConnectionStringBuilder

            Dim jhw As Integer

            connSB.DataSource = My.Forms.ContractForm.ServerName
            connSB.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connSB.IntegratedSecurity = False
            connSB.UserID = My.Forms.ContractForm.UserName
            connSB.Password = My.Forms.ContractForm.Password

            sqlConn.ConnectionString = connSB.ConnectionString
            sqlConn.Open()

            Dim MySqlCommand = New SqlCommand("SELECT stufe FROM zefa_anfragekopf WHERE anr=" & as_anr.ToString, sqlConn)
            Dim as_stufe As Integer
            as_stufe = MySqlCommand.ExecuteScalar()
            Dim as_bit() As Boolean
            ReDim as_bit(12)

            ' Peels off powers of two from 4096 downward. For example, stufe 20 subtracts 16 and
            ' then 4, setting as_bit(4) and as_bit(2), so GetBit(anr, 2) is True and GetBit(anr,
            ' 3) is False.
            For jhw = 12 To 1 Step -1
                If as_stufe >= 2 ^ jhw Then
                    as_stufe = as_stufe - (2 ^ jhw)
                    as_bit(jhw) = True
                Else
                    as_bit(jhw) = False
                End If
            Next
            as_bitok = as_bit(lpos)

            sqlConn.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        Return as_bitok

    End Function

    ''' <summary>
    ''' Sets one flag in stufe using the same bit layout as GetBit, then writes the rebuilt value
    ''' back. Only bits 1 to 12 survive the rebuild.
    ''' </summary>
    Public Sub SetBit(ByVal as_anr As Long, ByVal lpos As Long)

        Try
            Dim sqlConn As New SqlConnection
            Dim connSB As New SqlConnectionStringBuilder

            Dim jhw As Integer
            Dim lhw As Long

            connSB.DataSource = My.Forms.ContractForm.ServerName
            connSB.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connSB.IntegratedSecurity = False
            connSB.UserID = My.Forms.ContractForm.UserName
            connSB.Password = My.Forms.ContractForm.Password

            Dim as_Nachricht As String

            sqlConn.ConnectionString = connSB.ConnectionString
            sqlConn.Open()

            Dim MySqlCommand = New SqlCommand("SELECT stufe FROM zefa_anfragekopf WHERE anr=" & as_anr.ToString, sqlConn)
            Dim as_stufe As Integer
            as_stufe = MySqlCommand.ExecuteScalar()
            Dim as_bit() As Boolean
            ReDim as_bit(12)

            ' This is the same decode as in GetBit; any remaining value 1 in as_stufe is discarded
            ' here.
            For jhw = 12 To 1 Step -1
                If as_stufe >= 2 ^ jhw Then
                    as_stufe = as_stufe - (2 ^ jhw)
                    as_bit(jhw) = True
                Else
                    as_bit(jhw) = False
                End If
            Next

            ' Setting an already-set bit leaves stufe unchanged. lpos = 0 sets an element that the
            ' rebuild loop ignores.
            as_bit(lpos) = True

            as_stufe = 0
            ' Re-encodes from scratch. For example, stored 5 (4 + 1) followed by SetBit(anr, 3)
            ' gives 4 + 8 = 12, so the unit value is not carried over.
            For lhw = 1 To 12
                If as_bit(lhw) Then
                    as_stufe = as_stufe + (2 ^ lhw)
                End If
            Next
            MySqlCommand = New SqlCommand("UPDATE zefa_anfragekopf SET stufe=" & as_stufe.ToString & " WHERE anr=" & as_anr.ToString, sqlConn)
            as_Nachricht = MySqlCommand.ExecuteNonQuery()
            sqlConn.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds auftragsgrid from zefa_anfragekopf rows in the picker date range, newest anr first.
    ''' For each row, GetStatusCode and GetDocumentFlags each open their own connection while this
    ''' reader stays open. The row is added only if it passes the radio and checkbox filters.
    ''' </summary>
    Public Sub LoadOrderGrid()

        Dim connSB As SqlConnectionStringBuilder
        Dim sqlConn As SqlConnection
        Dim MySqlCommand As SqlCommand
        Dim sqlReader As SqlDataReader

        Dim as_text As String
        Dim as_filter As String = ""
        Dim as_wk As String = ""
        Dim as_bk As String
        Try

            sqlConn = New SqlConnection
            connSB = New SqlConnectionStringBuilder

            connSB.DataSource = My.Forms.ContractForm.ServerName
            connSB.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connSB.IntegratedSecurity = False
            connSB.UserID = My.Forms.ContractForm.UserName
            connSB.Password = My.Forms.ContractForm.Password

            sqlConn.ConnectionString = connSB.ConnectionString
            sqlConn.Open()

            ' The grid is cleared before the query, so a failed query leaves it empty rather than
            ' stale.
            My.Forms.ContractForm.auftragsgrid.Rows.Clear()

            ' The date bounds are the first ten characters of each picker's culture-formatted
            ' ToString, so this relies on the current culture printing a ten-character date first.
            ' Adding one day to the upper picker keeps rows from the whole end day.
            as_text = "SELECT * FROM zefa_anfragekopf WHERE ebene0='Pű' AND abtim<='" & (My.Forms.ContractForm.abbispicker.Value).AddDays(1).ToString.Substring(0, 10) & "' AND abtim>='" & (My.Forms.ContractForm.abvonpicker.Value).ToString.Substring(0, 10) & StringDecoder.Decode("%ġ")

            as_text = as_text & " ORDER BY anr DESC"

            MySqlCommand = New SqlCommand(as_text, sqlConn)
            sqlReader = MySqlCommand.ExecuteReader()
            While sqlReader.Read()
                as_wk = GetStatusCode(sqlReader(StringDecoder.Decode("kť")))
                as_bk = GetDocumentFlags(sqlReader(StringDecoder.Decode("kť")))
                ' The status code must match the checked radio, and abegalradio accepts any code.
                ' Each tri-state checkbox requires its flag letter ("S" or "M") when Checked,
                ' requires its absence when Unchecked, and ignores it when Indeterminate.
                If ((as_wk = "@" And My.Forms.ContractForm.abangebotradio.Checked) Or (as_wk = "L" And My.Forms.ContractForm.abmanuellradio.Checked) Or (as_wk = "J" And My.Forms.ContractForm.abkombiradio.Checked) Or My.Forms.ContractForm.abegalradio.Checked) _
                         And ((My.Forms.ContractForm.DocumentCreatedCheckBox.CheckState = CheckState.Checked And as_bk.Contains("S")) Or (My.Forms.ContractForm.DocumentCreatedCheckBox.CheckState = CheckState.Unchecked And Not as_bk.Contains("S")) Or (My.Forms.ContractForm.DocumentCreatedCheckBox.CheckState = CheckState.Indeterminate)) _
                         And ((My.Forms.ContractForm.DeliveryCreatedCheckBox.CheckState = CheckState.Checked And as_bk.Contains("M")) Or (My.Forms.ContractForm.DeliveryCreatedCheckBox.CheckState = CheckState.Unchecked And Not as_bk.Contains("M")) Or (My.Forms.ContractForm.DeliveryCreatedCheckBox.CheckState = CheckState.Indeterminate)) Then
                    ' Several name and address columns are joined with "-", "," and "!" into one
                    ' text cell.
                    as_filter = sqlReader(StringDecoder.Decode("jŢɯͤ")) + "-" + sqlReader("name2") + "-" + sqlReader("ort") + "-" + sqlReader(StringDecoder.Decode("oũɻ")) + "," + sqlReader(StringDecoder.Decode("sŮɻ")) + "!" + sqlReader(StringDecoder.Decode("lŰɵ"))
                    ' Cell order is the id as text, status code, flags, the id as number, lnummer,
                    ' the combined text, and the net total from CalculateNetTotal.
                    My.Forms.ContractForm.auftragsgrid.Rows.Add(sqlReader(StringDecoder.Decode("kť")).ToString, as_wk, as_bk, CDbl(sqlReader(StringDecoder.Decode("kť"))), sqlReader("lnummer"), as_filter, Convert.ToDouble(CalculateNetTotal(sqlReader(StringDecoder.Decode("kť")))))
                End If
            End While
            sqlReader.Close()
            sqlConn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Classifies an anr by how many of its zefa_anfragetext rows carry an rgnr and how many carry
    ''' an lsnr. The results are "L" when neither kind exists or only rgnr rows exist, "@" when only
    ''' lsnr rows exist, and "J" when both exist. An exception leaves "". LoadOrderGrid compares
    ''' these three letters with its radio buttons.
    ''' </summary>
    Public Function GetStatusCode(ByVal as_anr As Long) As String
        Dim as_bstpos As String
        Dim sqlConn As New SqlConnection
        Dim connSB As New SqlConnectionStringBuilder

        as_bstpos = ""

        Try
            connSB.DataSource = My.Forms.ContractForm.ServerName
            connSB.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connSB.IntegratedSecurity = False
            connSB.UserID = My.Forms.ContractForm.UserName
            connSB.Password = My.Forms.ContractForm.Password

            sqlConn.ConnectionString = connSB.ConnectionString
            sqlConn.Open()

            Dim MySqlCommand = New SqlCommand("SELECT COUNT(*) FROM Zefa_anfragetext WHERE rgnr IS NOT NULL AND anr=" & as_anr, sqlConn)
            Dim as_totalrg As Integer
            as_totalrg = MySqlCommand.ExecuteScalar()

            MySqlCommand = New SqlCommand("SELECT COUNT(*) FROM Zefa_anfragetext WHERE lsnr IS NOT NULL AND anr=" & as_anr, sqlConn)
            Dim as_totalls As Integer
            as_totalls = MySqlCommand.ExecuteScalar()

            If as_totalls = 0 And as_totalrg = 0 Then
                as_bstpos = "L"
            Else
                If as_totalls > 0 And as_totalrg = 0 Then
                    as_bstpos = "@"
                Else
                    If as_totalls > 0 And as_totalrg > 0 Then
                        as_bstpos = "J"
                    Else
                        as_bstpos = "L"
                    End If
                End If
            End If

            sqlConn.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        Return as_bstpos

    End Function

End Module
