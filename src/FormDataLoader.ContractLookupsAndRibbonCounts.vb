Imports System.Data.SqlClient

Partial Module FormDataLoader

    ''' <summary>
    ''' Opens a connection from ContractForm's settings and runs a decoded command with vorname
    ''' quoted between a decoded prefix and suffix. The scalar is converted to Long. A failure,
    ''' including a DBNull that cannot convert, is reported and leaves the Long default of 0.
    ''' </summary>
    Function ExecuteScalarLong(ByVal vorname As String) As Long
        Dim return_value As Long

        Dim conn As New SqlConnection
        Dim connstringbuild As New SqlConnectionStringBuilder

        Try
            connstringbuild.DataSource = ContractForm.ServerName
            connstringbuild.InitialCatalog = ContractForm.DatabaseName
            connstringbuild.IntegratedSecurity = False
            connstringbuild.UserID = ContractForm.UserName
            connstringbuild.Password = ContractForm.Password
            conn.ConnectionString = connstringbuild.ConnectionString
            conn.Open()

            Dim comm_speichern As New SqlCommand(StringDecoder.Decode("Ī˥ϪѭԠզְذ۳߰ࠩ࠿ࡱࢼࢪࣱࣩ") + QuoteLiteralText(vorname) + StringDecoder.Decode("&"), conn)
            return_value = comm_speichern.ExecuteScalar

            conn.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        Return return_value
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value stays one SQL literal, e.g. a'b becomes a''b. Nothing
    ''' becomes an empty string.
    ''' </summary>
    Private Function QuoteLiteralText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' The article count is the product of AmountTextBox and CalcFieldBox4, e.g. 3 × 4 gives "12".
    ''' The description omits the amount when it is 1 and leads with it otherwise.
    ''' RecalculateContractInvoice runs last so it sees the updated boxes. Non-numeric text makes
    ''' CInt throw here with no handler.
    ''' </summary>
    Sub UpdateArticleTotals()
        ' This initial value is always overwritten by one of the two branches.
        Dim pvartname As String = StringDecoder.Decode("ʼήѮתղ")
        ContractForm.vertragartikelanzahlbox.Text = CStr(CInt(ContractForm.AmountTextBox.Text) * CInt(ContractForm.CalcFieldBox4.Text))
        If CInt(ContractForm.AmountTextBox.Text) = 1 Then
            pvartname = StringDecoder.Decode("˫ϭѦժ") + ContractForm.CalcFieldBox4.Text + StringDecoder.Decode("#ůɬ")
        Else
            pvartname = ContractForm.AmountTextBox.Text + StringDecoder.Decode("˫ϭѦժ") + ContractForm.CalcFieldBox4.Text + StringDecoder.Decode("#ůɬ")

        End If
        ContractForm.vertragartikelbeschreibungsbox.Text = pvartname
        RecalculateContractInvoice()
    End Sub

    ''' <summary>
    ''' Returns 2 if any row for ContractForm.ContractNumber has one of three decoded columns empty.
    ''' Otherwise a second lookup using mtext returns 1 when it yields 0, and 0 when it yields
    ''' anything else. After an exception the value set so far is returned.
    ''' </summary>
    Function GetContractStatus() As Long
        Dim return_value As Long = 0

        Dim conn As New SqlConnection
        Dim connstringbuild As New SqlConnectionStringBuilder
        Dim mtext As String = ""

        Try

            connstringbuild.DataSource = ContractForm.ServerName
            connstringbuild.InitialCatalog = ContractForm.DatabaseName
            connstringbuild.IntegratedSecurity = False
            connstringbuild.UserID = ContractForm.UserName
            connstringbuild.Password = ContractForm.Password
            conn.ConnectionString = connstringbuild.ConnectionString
            conn.Open()

            Dim comm_speichern As New SqlCommand(StringDecoder.Decode("ĥΩ˪Ϊϧус՚ٖ֕ڝۖܟܜݒ") + QuoteLiteralText(CStr(ContractForm.ContractNumber)) + StringDecoder.Decode("&"), conn)
            Dim reader As SqlDataReader = comm_speichern.ExecuteReader()

            While reader.Read()
                mtext = reader(StringDecoder.Decode("aŮɻ"))
                ' Or rather than OrElse, so all three columns are read on every row.
                If mtext = "" Or reader(StringDecoder.Decode("hŶɮ")) = "" Or reader(StringDecoder.Decode("fŢɬͪ")) = "" Then
                    return_value = 2
                End If
            End While
            reader.Close()

            ' mtext holds the last row read. With no rows, the status stays 0 and the second query
            ' runs with an empty mtext.
            If return_value = 0 Then
                Dim comm_vartspruefung_kopie As New SqlCommand(StringDecoder.Decode("ϨүӮՠا۔add۪ݭ߰В") + QuoteLiteralText(mtext) + StringDecoder.Decode("&"), conn)
                Dim psuch As Object = comm_vartspruefung_kopie.ExecuteScalar

                If psuch = 0 Then
                    return_value = 1
                End If
            End If
            conn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        Return return_value


    End Function

    ''' <summary>
    ''' Appends mid as plain digits, so no quoting is needed, and returns the scalar as Long, or 0
    ''' after a reported failure.
    ''' </summary>
    Function QueryLongByNumber(ByVal mid As Long) As Long
        Dim return_value As Long
        Dim conn As New SqlConnection
        Dim connstringbuild As New SqlConnectionStringBuilder
        Dim mid_text As String = ""

        Try
            connstringbuild.DataSource = ContractForm.ServerName
            connstringbuild.InitialCatalog = ContractForm.DatabaseName
            connstringbuild.IntegratedSecurity = False
            connstringbuild.UserID = ContractForm.UserName
            connstringbuild.Password = ContractForm.Password
            conn.ConnectionString = connstringbuild.ConnectionString
            conn.Open()

            Dim comm_speichern As New SqlCommand(StringDecoder.Decode("ĥΩ˪Ϊϧуس՜֭ૐब᯼") + CStr(mid), conn)
            return_value = comm_speichern.ExecuteScalar

            conn.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        Return return_value

    End Function


    ''' <summary>
    ''' Same shape as QueryLongByNumber, but with a different decoded command text.
    ''' </summary>
    Function QueryLongByCode(ByVal mid As Long) As Long
        Dim return_value As Long
        Dim conn As New SqlConnection
        Dim connstringbuild As New SqlConnectionStringBuilder
        Dim mid_text As String = ""

        Try
            connstringbuild.DataSource = ContractForm.ServerName
            connstringbuild.InitialCatalog = ContractForm.DatabaseName
            connstringbuild.IntegratedSecurity = False
            connstringbuild.UserID = ContractForm.UserName
            connstringbuild.Password = ContractForm.Password
            conn.ConnectionString = connstringbuild.ConnectionString
            conn.Open()

            Dim comm_speichern As New SqlCommand(StringDecoder.Decode("ĥΩ˪Ϊϧуرՠ֣ૐब᯼") + CStr(mid), conn)
            return_value = comm_speichern.ExecuteScalar

            conn.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        Return return_value

    End Function

    ''' <summary>
    ''' Updates four ribbon captions from counts read over one connection. A positive count shows a
    ''' decoded prefix, the number and a decoded suffix; zero or less shows a decoded placeholder.
    ''' Only ribvertragspruefung also swaps its image. An exception stops the remaining ribbons from
    ''' updating.
    ''' </summary>
    Sub RefreshRibbonCounts()
        Dim conn As New SqlConnection
        Dim connstringbuild As New SqlConnectionStringBuilder

        Try
            connstringbuild.DataSource = ContractForm.ServerName
            connstringbuild.InitialCatalog = ContractForm.DatabaseName
            connstringbuild.IntegratedSecurity = False
            connstringbuild.UserID = ContractForm.UserName
            connstringbuild.Password = ContractForm.Password
            conn.ConnectionString = connstringbuild.ConnectionString
            conn.Open()

            Dim comm_speichern As New SqlCommand(StringDecoder.Decode("ƛȠ˪ϧتٰڴ۴۳ۺۥềề"), conn)
            Dim pvert As Integer = CInt(comm_speichern.ExecuteScalar)
            Dim bare As Boolean = pvert > 0
            If bare Then
                ContractForm.ribvertragspruefung.ImageLarge = App.Resources.Resources2.column_tree_star
                ContractForm.ribvertragspruefung.TextLine2 = StringDecoder.Decode("$ģȪ̡") + CStr(pvert) + StringDecoder.Decode("""Ĩ")
            Else
                ContractForm.ribvertragspruefung.ImageLarge = App.Resources.Resources2.column_tree
                ContractForm.ribvertragspruefung.TextLine2 = StringDecoder.Decode("!")
            End If

            ' Each group resets pvert, so counts never leak between ribbons; two queries returning
            ' 2 and 3 show 5 on ribdruckstapel.
            pvert = 0
            comm_speichern = New SqlCommand(StringDecoder.Decode("ƗʶˢϼдѸӼռַּׁ؅٩ڣۉک"), conn)
            pvert += comm_speichern.ExecuteScalar
            comm_speichern = New SqlCommand(StringDecoder.Decode("ƖʦˤϺбѾҶӢղ֤ظۋڰڠ"), conn)
            pvert += comm_speichern.ExecuteScalar

            bare = pvert > 0
            If bare Then
                ContractForm.ribdruckstapel.TextLine2 = StringDecoder.Decode("$ģȪ̡") + CStr(pvert) + StringDecoder.Decode("""Ĩ")
            Else
                ContractForm.ribdruckstapel.TextLine2 = StringDecoder.Decode("!")
            End If
            pvert = 0
            comm_speichern = New SqlCommand(StringDecoder.Decode("đ˧о٧ڷۼᖍvĿᖃvĸᖅᖂᓓᓏᓋᓕҿᓇҿᓎᓀᖚᖊܵᖅᖁࡣࠫᓗᓀᓔᓓᓏᓋᓕҿᓇҿᓉᓕᓀᓑᓇ"), conn)
            pvert += comm_speichern.ExecuteScalar
            bare = pvert > 0
            If bare Then
                ContractForm.ribfakturierung.TextLine2 = StringDecoder.Decode("$ģȪ̡") + CStr(pvert) + StringDecoder.Decode("""Ĩ")
            Else
                ContractForm.ribfakturierung.TextLine2 = StringDecoder.Decode("!")
            End If

            pvert = 0
            comm_speichern = New SqlCommand(StringDecoder.Decode("Ɯʼ˰ϺϜѾ҂Ӿժֺּꄤꄶï"), conn)
            ' Assigned rather than added; since pvert was just reset, the result is the same. The
            ' second query's count is then added for ribrw.
            pvert = comm_speichern.ExecuteScalar
            comm_speichern = New SqlCommand(StringDecoder.Decode("Ɯʼ˰ϺϜѾԂՈ֜׾تڮ۪ݰ޶ࠢࠤࡘᗤ"), conn)
            pvert += comm_speichern.ExecuteScalar
            bare = pvert > 0
            If bare Then
                ContractForm.ribrw.TextLine2 = StringDecoder.Decode("$ģȪ̡") + CStr(pvert) + StringDecoder.Decode("""Ĩ")
            Else
                ContractForm.ribrw.TextLine2 = StringDecoder.Decode("!")
            End If

            conn.Close()


        Catch ex As Exception
            ReportError(ex)
        End Try


    End Sub

End Module
