Partial Module InvoiceDatabase

    ''' <summary>
    ''' Opens a SQL Server connection built from the settings on ContractForm. For a positive mode
    ''' it then runs 92 commands one after another, each built from the text StringDecoder.Decode
    ''' returns for a fixed key, and advances a progress bar 91 times along the way. For mode 0 or
    ''' below it sends no command and returns 96 once Open has succeeded. A positive mode, or a
    ''' failed Open, returns 0. Any exception goes to FormDataLoader.ReportError instead of
    ''' propagating, so callers only ever get the return value.
    ''' </summary>
    Public Function RunInvoiceBatch(ByVal mode As Integer) As Long

        ' Result holder. It keeps the Long default of 0 unless the non-positive-mode branch sets
        ' it, so a positive mode returns 0 both after the last command and after an exception part
        ' way through.
        Dim go As Long
        ' Copied into the result only on the mode 0 or below path.
        Dim bx As Long = 96

        ' Receives each ExecuteNonQuery row count as implicitly converted text. Every command
        ' overwrites it, so after the sequence it holds only the last command's count.
        Dim hq As String
        ' Defaults to ContractForm's zebupb bar, so every positive mode except 2, including 3 and
        ' above, reports on that bar. The reference comes from the default form instance through
        ' My.Forms.
        Dim zebupb As System.Windows.Forms.ProgressBar = My.Forms.ContractForm.zebupb

        ' Mode 1 assigns the same bar already chosen above; only mode 2 changes which control the
        ' increments go to.
        If mode = 1 Then
            zebupb = My.Forms.ContractForm.zebupb
        End If

        ' With mode 2 the increments below go to dbkprogressbar instead. Either bar is touched
        ' only inside the positive-mode branch, so for mode 0 or below neither bar changes.
        If mode = 2 Then
            zebupb = My.Forms.ContractForm.dbkprogressbar
        End If
        ' Everything from building the connection to closing it sits inside this Try. A failure at
        ' any step, including a bad server name or login at Open, ends at ReportError, and the
        ' function still returns normally.
        Try
            Dim conn As Data.SqlClient.SqlConnection = New Data.SqlClient.SqlConnection
            ' The builder quotes values as needed, so a password or database name containing a
            ' semicolon or quote still yields a well-formed connection string.
            Dim builder As New SqlClient.SqlConnectionStringBuilder

            ' Server and database are read from ContractForm properties at call time, so they must
            ' be filled in there before this runs; an empty server name makes Open fail.
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            ' With IntegratedSecurity off, SQL Server authentication with the UserID and Password
            ' below is used rather than the Windows account running the program.
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password

            ' The connection string must be in place before Open, since it cannot be changed on an
            ' open connection.
            conn.ConnectionString = builder.ConnectionString

            ' Open throws SqlException when the server cannot be reached or the login is refused.
            ' The catch then reports it and go is still 0, whatever the mode.
            conn.Open()

            ' Any positive mode runs the whole fixed sequence; there is no branch that runs only
            ' part of it.
            If mode > 0 Then

                ' The keys come in pairs, a name followed by END_ plus that name, always run in
                ' that order. The first pair advances the bar once, after both of its commands.
                ' Every later command advances it by one, which gives 1 + 45 × 2 = 91 steps in
                ' all.
                Dim sqlcomm As New Data.SqlClient.SqlCommand(StringDecoder.Decode("INCLUDETLS_CREATE"), conn)
                ' ExecuteNonQuery runs synchronously on the calling thread with the default
                ' 30-second command timeout. A timeout or SQL error throws and stops the sequence
                ' at that command. No transaction is opened, so commands that already ran keep
                ' their effects.
                hq = sqlcomm.ExecuteNonQuery
                ' Each step builds a fresh SqlCommand on the same open connection; all 92 commands
                ' share that one connection.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_INCLUDETLS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                ' ProgressBar.Value throws ArgumentOutOfRangeException when set above Maximum. The
                ' chosen bar therefore needs at least 91 units between its current value and
                ' Maximum. Starting from 0, it reads 1 here.
                zebupb.Value += 1

                ' The bar is up by 1 when this pair starts, and each pair from here on adds 2.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("MENUTYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_MENUTYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Up by 3 here: 1 from the first pair plus 2 from the MENUTYPE pair.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("MENU_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_MENU_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("SUBMENU_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_SUBMENU_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Up by 7 here. In general the pair at position k in the list starts at 2k − 3;
                ' this is the fifth pair, so 2 × 5 − 3 = 7.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_hdr_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_hdr_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_hdr_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_hdr_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_hdr_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_hdr_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_BRG_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_BRG_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_device_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_device_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_auto_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_auto_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_oth_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_oth_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_OTo_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_OTo_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Up by 19 before this pair, the thirteenth.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_hdr_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_hdr_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_BRG_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_BRG_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_device_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_device_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_auto_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_auto_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_oth_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_oth_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_OTo_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_OTo_HS_Extention_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Up by 35 before this pair, the nineteenth.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("ID_NEW_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_ID_NEW_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TEXT_BOX_ADD_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TEXT_BOX_ADD_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Both keys of this pair begin with END_. Like every key here, they are passed to
                ' Decode exactly as written, and the pair still adds 2 to the bar.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TEXT_BOX_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_END_TEXT_BOX_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_COMBO_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_END_COMBO_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_CHEKED_LIST_BOX_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_END_CHEKED_LIST_BOX_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_CHECKBOX_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_END_CHECKBOX_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_RADIO_BUTTON_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_END_RADIO_BUTTON_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Up by 49 before this pair, the twenty-sixth.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("MONTH_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_MONTH_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_MONTH_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_END_MONTH_TYPE_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Up by 53 before this pair.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TAX_MODUEL_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TAX_MODUEL_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("CUR_TAXFORM_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_CUR_TAXFORM_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PAYMENT_MODUEL_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PAYMENT_MODUEL_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TANDA_TANGAN_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TANDA_TANGAN_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Up by 61 before this pair, the thirty-second.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("USERMASTER_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_USERMASTER_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("USERGROUP_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_USERGROUP_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("GROUPOFUSER_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_GROUPOFUSER_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("MENUGROUP_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_MENUGROUP_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Up by 69 before this pair.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_DOCNO_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_DOCNO_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_TERMIN_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_TERMIN_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_TERMIN_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_TERMIN_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_TERMIN_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_TERMIN_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Up by 77 before this pair, the fortieth.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_hdr_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_hdr_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_hdr_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_hdr_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Up by 81 before this pair.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_BRG_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_BRG_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_BRG_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_BRG_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_BRG_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_BRG_HS_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("TMFAKTUR_BRG_TMFAKTUR_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_TMFAKTUR_BRG_TMFAKTUR_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

                ' Last pair, the forty-sixth. It starts with the bar up by 89 and leaves it up by
                ' 91, the total the bar's Maximum must allow for.
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("PTFAKTUR_AUTO_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1
                sqlcomm = New Data.SqlClient.SqlCommand(StringDecoder.Decode("END_PTFAKTUR_AUTO_CREATE"), conn)
                hq = sqlcomm.ExecuteNonQuery
                zebupb.Value += 1

            Else
                ' Reached only for mode 0 or below, and only after Open succeeded. No command is
                ' sent on this path, so a result of 96 means this branch was taken.
                go = bx
            End If

            ' Close is reached only when no earlier step threw; after an exception, control passes
            ' straight to the catch.
            conn.Close()

        Catch wege As Exception
            ' Every exception type lands here and is passed to FormDataLoader.ReportError. Nothing
            ' is rethrown, so the caller carries on with the value returned below.
            Call FormDataLoader.ReportError(wege)
        End Try

        ' Returns 96 only when the mode 0 or below branch ran. Otherwise it returns 0, including
        ' when Open failed before go could be set.
        Return go
    End Function
End Module
