Imports System.Data.SqlClient
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts

Partial Module FormDataLoader

    ''' <summary>
    ''' Fills fakrgautogrid with one row per rechn record and computes each row's gross total from
    ''' its rechab positions. It then sets the navigator visibility and the page caption from the
    ''' number of rows.
    ''' </summary>
    Public Sub LoadInvoiceGrid()
        Try

            ' Two connections are needed because rdr1 stays open on sqlcon while each record's
            ' rechab reader runs. A SqlConnection without multiple active result sets can serve
            ' only one open reader at a time.
            Dim sqlcon As New SqlConnection
            Dim sqlcon2 As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            sqlconstr.DataSource = My.Forms.ContractForm.ServerName
            sqlconstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = My.Forms.ContractForm.UserName
            sqlconstr.Password = My.Forms.ContractForm.Password
            sqlcon.ConnectionString = sqlconstr.ConnectionString
            sqlcon.Open()
            sqlcon2.ConnectionString = sqlconstr.ConnectionString
            sqlcon2.Open()
            ' Clearing first means a reload replaces the grid contents instead of appending
            ' duplicate rows.
            My.Forms.ContractForm.fakrgautogrid.Rows.Clear()
            '-------rechn 1. bis letzter------
            Dim sqlcmd1 As New SqlCommand("select * from rechn", sqlcon)
            Dim rdr1 As SqlDataReader
            rdr1 = sqlcmd1.ExecuteReader
            While rdr1.Read
                Dim zp As Boolean
                Dim audruk As Boolean
                ' zp comes from comparing zpflag with a decoded constant. audruk follows its own
                ' column only when zp is set and is forced to True otherwise, so a row never shows
                ' both flags as False.
                If rdr1("zpflag") = StringDecoder.Decode("Pűɷͤ") Then
                    zp = True
                    If rdr1("audruk") = StringDecoder.Decode("Pűɷͤ") Then
                        audruk = True
                    Else
                        audruk = False
                    End If
                Else
                    zp = False
                    audruk = True
                End If
                Dim zpwann As String
                zpwann = rdr1("zpwann")
                ' A zpwann value equal to one decoded constant is replaced by another decoded
                ' constant before display; any other value is shown unchanged.
                If zpwann = StringDecoder.Decode("4įȲ̱") Then
                    zpwann = StringDecoder.Decode(")")
                End If
                Dim gesbog As Decimal = 0
                ' The rechab lookup uses the current rechn row's key, read through a decoded
                ' column name, so positions are gathered per rechn record.
                Dim cmdbog As New SqlCommand("select * from rechab where rechid = " & rdr1(StringDecoder.Decode("kť")), sqlcon2)
                Dim rdrbog As SqlDataReader
                rdrbog = cmdbog.ExecuteReader
                ' posi counts only positions whose abzug is not null, but positions with a null
                ' abzug still add to the gross total below.
                Dim posi As Integer = 0
                While rdrbog.Read
                    If Not IsDBNull(rdrbog("abzug")) Then
                        posi += 1
                    End If
                    Dim zwsumme As Decimal
                    ' Each position's gross is the decoded column value times rgpr, reduced by
                    ' brabt, batra1 and batra2 one after another, then raised by mwst. For
                    ' example, 100 with 10, 10 and 0 percent becomes 90, then 81, then 81, and 19
                    ' percent tax gives 96.39. Because the discounts compound, two 10 percent
                    ' discounts remove 19, not 20.
                    zwsumme = rdrbog(StringDecoder.Decode("hšɭͥѤ")) * rdrbog("rgpr")
                    zwsumme = zwsumme - (zwsumme / 100 * rdrbog("brabt"))
                    zwsumme = zwsumme - (zwsumme / 100 * rdrbog("batra1"))
                    zwsumme = zwsumme - (zwsumme / 100 * rdrbog("batra2"))
                    zwsumme = zwsumme * (1 + (rdrbog("mwst") / 100))
                    gesbog += zwsumme
                End While
                ' The inner reader must be closed before the next record's ExecuteReader on
                ' sqlcon2, otherwise that call fails.
                rdrbog.Close()
                ' The row holds, in order: the key as text, a composite name built from a decoded
                ' column, a decoded separator and name, then datum, the position count, zpwann,
                ' audruk and zp. The last column is the total, rounded to two places only here,
                ' after the unrounded positions have been summed.
                My.Forms.ContractForm.fakrgautogrid.Rows.Add(rdr1(StringDecoder.Decode("kť")).ToString, (rdr1(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + rdr1("name")), rdr1("datum"), CDbl(posi), zpwann, audruk, zp, CDbl(Math.Round(gesbog, 2)))
            End While
            rdr1.Close()
            sqlcon2.Close()
            sqlcon.Close()
            ' With no rows the navigator is hidden and the page gets a fixed caption. Otherwise
            ' the caption embeds the row count between two decoded fragments.
            If My.Forms.ContractForm.fakrgautogrid.Rows.Count = 0 Then
                My.Forms.ContractForm.autofaknavigator.Visible = False
                My.Forms.ContractForm.fakvertragswesenpage.Text = StringDecoder.Decode("ţŶŧűš'ɭślēɨ")
            Else
                My.Forms.ContractForm.autofaknavigator.Visible = True
                My.Forms.ContractForm.fakvertragswesenpage.Text = StringDecoder.Decode("ţŶŧűš'ť ") & My.Forms.ContractForm.fakrgautogrid.Rows.Count & StringDecoder.Decode("""Ĩ")
            End If
        Catch ex As Exception
            ' Any failure, including a conversion error on a single row, ends the whole load; rows
            ' added before the failure stay in the grid.
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the autofaknamen record whose locationid equals kunde in the detail labels and empties
    ''' the four bank entry boxes.
    ''' </summary>
    Public Sub LoadCustomerDetails(ByVal kunde As String)
        Try
            Dim sqlcon As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            Dim sqlcmd1 As SqlCommand
            Dim rdr1 As SqlDataReader
            sqlconstr.DataSource = My.Forms.ContractForm.ServerName
            sqlconstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = My.Forms.ContractForm.UserName
            sqlconstr.Password = My.Forms.ContractForm.Password
            sqlcon.ConnectionString = sqlconstr.ConnectionString
            sqlcon.Open()
            ' kunde is passed as a command parameter, so its text reaches the query as a value and
            ' not as part of the statement text.
            sqlcmd1 = New SqlCommand("select * from autofaknamen where locationid = @locationid", sqlcon)
            sqlcmd1.Parameters.AddWithValue("@locationid", kunde)
            rdr1 = sqlcmd1.ExecuteReader
            ' If several records match, each pass overwrites the labels and the last one read is
            ' shown. With no match, the labels keep their previous text and the bank boxes are not
            ' cleared.
            While rdr1.Read
                My.Forms.ContractForm.autofaknamlab.Text = rdr1(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.ContractForm.autofakvornamlab.Text = rdr1("vorname")
                My.Forms.ContractForm.autofakanschriftlab.Text = rdr1("anschrift")
                ' The location label joins three decoded column names with two decoded separators.
                My.Forms.ContractForm.autofakortlab.Text = rdr1(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode("#įȡ") + rdr1(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + rdr1(StringDecoder.Decode("lŰɵ"))
                ' Checking autofakrgradio here makes SaveInvoice and RefreshGridTotals take their
                ' first branch until the user changes it.
                My.Forms.ContractForm.autofakrgradio.Checked = True
                My.Forms.ContractForm.AccountNumberBox.Text = ""
                My.Forms.ContractForm.autofakbanktb.Text = ""
                My.Forms.ContractForm.BankCodeBox.Text = ""
                My.Forms.ContractForm.autofakinhabertb.Text = ""
            End While
            ' The customer number label and the save button are updated even when no record
            ' matched.
            My.Forms.ContractForm.AutoInvoicingCustomerNumberLabel.Text = StringDecoder.Decode("ŮĕŤġtĒɽĢűƟ ") & kunde
            rdr1.Close()
            sqlcon.Close()
            My.Forms.ContractForm.autofakspeichernbutton.Visible = True
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the edited settings for RecordId back by assembling one SQL statement from decoded
    ''' fragments and current control values, in a fixed order.
    ''' </summary>
    Public Sub SaveInvoice()
        ' Nothing is written while AutoRefresh is False; LoadCustomer clears it while it fills the
        ' form.
        If My.Forms.ContractForm.AutoRefresh = True Then
            Try

                Dim sqlcon As New SqlConnection
                Dim sqlconstr As New SqlConnectionStringBuilder
                sqlconstr.DataSource = My.Forms.ContractForm.ServerName
                sqlconstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
                sqlconstr.IntegratedSecurity = False
                sqlconstr.UserID = My.Forms.ContractForm.UserName
                sqlconstr.Password = My.Forms.ContractForm.Password
                sqlcon.ConnectionString = sqlconstr.ConnectionString
                sqlcon.Open()
                Dim ss As String
                ss = "%" & My.Forms.ContractForm.autofakbembox.Text & "%"
                ' Each date is the first ten characters of the picker's date as converted with the
                ' current culture, so the fragment depends on the short date format having that
                ' length. For the first picker, the year and month are also appended separately.
                ss = ss & StringDecoder.Decode("ƛƚǿƙǨƣǟƘĩ'Ɉİį") & My.Forms.ContractForm.autofakrgpicker1.Value.Date.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                ss = ss & StringDecoder.Decode("ƛƚǿƙǨƣǟƘĩ'Ɉİȇ") & My.Forms.ContractForm.autofakrgpicker1.Value.Date.Year.ToString
                ss = ss & StringDecoder.Decode("ƛƚǿƙǨƣǟƘĩ'Ɉİĩ ƷũĪ") & My.Forms.ContractForm.autofakrgpicker1.Value.Date.Month.ToString
                ss = ss & StringDecoder.Decode("ƟŢĩűūŦƙŵȀt'ǩĹɵɕ1 ") & My.Forms.ContractForm.autofakrgpicker2.Value.Date.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                ss = ss & StringDecoder.Decode("ƟŢĩűūŦƙŵȀt'ǩĹɵɕ2 ") & My.Forms.ContractForm.autofakrgpicker3.Value.Date.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                ss = ss & StringDecoder.Decode("ƟŢĩűūŦƙŵȀt'ǩĹɵɕ3 ") & My.Forms.ContractForm.autofakrgpicker4.Value.Date.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                ss = ss & StringDecoder.Decode("ƟŢĩűūŦƙŵȀt'ǩĹɵɕ4 ") & My.Forms.ContractForm.autofakrgpicker5.Value.Date.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                ss = ss & StringDecoder.Decode("ƟƙũŞƙŵ'Ɉİį%") & My.Forms.ContractForm.autofakfussbox.Text & StringDecoder.Decode("&")
                ' With autofakrgradio checked, only one fixed fragment is added. Otherwise the
                ' direct-debit flag and the contents of AccountNumberBox, BankCodeBox,
                ' autofakbanktb and autofakinhabertb are appended.
                If My.Forms.ContractForm.autofakrgradio.Checked = True Then
                    ss = ss & StringDecoder.Decode("ƩũŦŮƍūŤűƪɥũƜƩ'Ɉİį%%ij")
                Else
                    ss = ss & StringDecoder.Decode("ƩũŦŮƍūŤűƪɥũƜƩ'Ɉİį!ij")
                    If My.Forms.ContractForm.DirectDebitCheckBox.Checked = True Then
                        ss = ss & StringDecoder.Decode("ƏĪĩƣƙƙŞġ'Ɉİį%ij")
                    Else
                        ss = ss & StringDecoder.Decode("ƏĪĩƣƙƙŞġ'Ɉİį!ij")
                    End If
                    ss = ss & StringDecoder.Decode("ƏĶũŤƝũƹ'Ɉİį%") & My.Forms.ContractForm.AccountNumberBox.Text & StringDecoder.Decode("&")
                    ss = ss & StringDecoder.Decode("ƏĶũŤƩũŦ'Ɉİį%") & My.Forms.ContractForm.BankCodeBox.Text & StringDecoder.Decode("&")
                    ss = ss & StringDecoder.Decode("ƏĲĩŦİġŜ'Ɉİį%") & My.Forms.ContractForm.autofakbanktb.Text & StringDecoder.Decode("&")
                    ss = ss & StringDecoder.Decode("ƏĩŢɻűƟũŦ'Ɉİį%") & My.Forms.ContractForm.autofakinhabertb.Text & StringDecoder.Decode("&")
                End If
                ' VB Or evaluates both operands, so autofakskontoprozenttb is parsed with CDec
                ' even when the no-discount radio is checked. Non-numeric text raises, skips the
                ' write and ends in ReportError. A percent of zero is handled the same way as the
                ' checked radio.
                If My.Forms.ContractForm.autofaknoskontoradio.Checked = True Or CDec(My.Forms.ContractForm.autofakskontoprozenttb.Text) = 0 Then
                    ss = ss & StringDecoder.Decode("ǎƚɿƛɼűƞ'Ɉİį!ij")
                    ss = ss & StringDecoder.Decode("ǎƚɿƛɼűƞŮǨŲĩŦĩ'Ɉİį1ij")
                Else
                    ' The percent text passes through ReplaceDashesWithSlash before it is
                    ' appended. The days text and a closing fragment follow.
                    ss = ss & StringDecoder.Decode("ǎƚɿƛɼűƞŮǨŲĩŦĩ'Ɉİį") & ReplaceDashesWithSlash(My.Forms.ContractForm.autofakskontoprozenttb.Text)
                    ss = ss & StringDecoder.Decode("ijǎƚɿƛɼűƞŮƠũĭ'Ɉİį") & My.Forms.ContractForm.autofakskontotagetb.Text
                    ss = ss & StringDecoder.Decode("ij")
                End If

                ' The statement ends with RecordId appended as text.
                ss = ss & StringDecoder.Decode("ŧɿƚǨƣƮƘĩƣ'Ɉİē") & My.Forms.ContractForm.RecordId
                Dim it As SqlCommand
                it = New SqlCommand(ss, sqlcon)
                ss = it.ExecuteNonQuery
                ' The connection is closed only on success; on an exception, control goes straight
                ' to ReportError.
                sqlcon.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Updates the fakrgautogrid row for the current RecordId to match the form after an edit,
    ''' without reloading the whole grid.
    ''' </summary>
    Public Sub RefreshGridTotals()
        If My.Forms.ContractForm.AutoRefresh = True Then
            For Each zeile As DataGridViewRow In My.Forms.ContractForm.fakrgautogrid.Rows
                ' Matching compares cell 0, filled with the key text by LoadInvoiceGrid, against
                ' RecordId; every row with that key is updated.
                If CInt(zeile.Cells(0).Value) = My.Forms.ContractForm.RecordId Then

                    Dim pruk As Boolean
                    Dim lserklz As Boolean
                    ' The radio and the checkbox map to the two flag columns. autofakrgradio gives
                    ' (True, False), the direct-debit checkbox gives (True, True), and neither
                    ' gives (False, True). Cells 5 and 6 are the columns LoadInvoiceGrid fills
                    ' with audruk and zp.
                    If My.Forms.ContractForm.autofakrgradio.Checked = True Then
                        pruk = True
                        lserklz = False
                    ElseIf My.Forms.ContractForm.DirectDebitCheckBox.Checked = True Then
                        pruk = True
                        lserklz = True
                    Else
                        pruk = False
                        lserklz = True
                    End If
                    Dim zp As String
                    ' As in SaveInvoice, Or parses the percent text even when the radio is
                    ' checked. The cell gets empty text for no discount and the typed percent
                    ' otherwise.
                    If My.Forms.ContractForm.autofaknoskontoradio.Checked = True Or CDec(My.Forms.ContractForm.autofakskontoprozenttb.Text) = 0 Then
                        zp = ""
                    Else
                        zp = My.Forms.ContractForm.autofakskontoprozenttb.Text
                    End If
                    ' Cell 2 gets the first ten characters of the picker value as text, in place
                    ' of the datum value LoadInvoiceGrid stored there.
                    zeile.Cells(2).Value = My.Forms.ContractForm.autofakrgpicker1.Value.ToString.Substring(0, 10)
                    zeile.Cells(5).Value = pruk
                    zeile.Cells(6).Value = lserklz
                    zeile.Cells(4).Value = zp
                    'jetzt noch brutto berechnen
                    Try

                        Dim sqlcon2 As New SqlConnection
                        Dim sqlconstr2 As New SqlConnectionStringBuilder
                        sqlconstr2.DataSource = My.Forms.ContractForm.ServerName
                        sqlconstr2.InitialCatalog = My.Forms.ContractForm.DatabaseName
                        sqlconstr2.IntegratedSecurity = False
                        sqlconstr2.UserID = My.Forms.ContractForm.UserName
                        sqlconstr2.Password = My.Forms.ContractForm.Password
                        sqlcon2.ConnectionString = sqlconstr2.ConnectionString
                        sqlcon2.Open()
                        Dim sqlcmd2 As SqlCommand
                        Dim sqldr2 As SqlDataReader
                        ' The total is recomputed from rechab with the same compounding discounts
                        ' and tax as LoadInvoiceGrid, so both formulas must be changed together.
                        Dim summe As Decimal = 0
                        sqlcmd2 = New SqlCommand("select * from rechab where rechid = " & My.Forms.ContractForm.RecordId, sqlcon2)
                        sqldr2 = sqlcmd2.ExecuteReader
                        While sqldr2.Read
                            Dim zwsumme As Decimal
                            zwsumme = sqldr2(StringDecoder.Decode("hšɭͥѤ")) * sqldr2("rgpr")
                            zwsumme = zwsumme - (zwsumme / 100 * sqldr2("brabt"))
                            zwsumme = zwsumme - (zwsumme / 100 * sqldr2("batra1"))
                            zwsumme = zwsumme - (zwsumme / 100 * sqldr2("batra2"))
                            zwsumme = zwsumme * (1 + (sqldr2("mwst") / 100))
                            summe += zwsumme
                        End While
                        sqldr2.Close()
                        sqlcmd2 = New SqlCommand("update rechn set brkb =  where rechid = " & My.Forms.ContractForm.RecordId, sqlcon2)
                        Dim ss As String
                        ss = sqlcmd2.ExecuteNonQuery
                        ' Unlike LoadInvoiceGrid, the sum goes to FormatDecimal without
                        ' Math.Round, and the formatted result is stored in cell 7.
                        zeile.Cells(7).Value = FormatDecimal(CStr(summe), 5, 2)
                        sqlcon2.Close()
                    Catch ex As Exception
                        ' A database error is reported for that row and the loop goes on with any
                        ' remaining rows.
                        ReportError(ex)
                    End Try
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears IsReady and hides the auto-position editing controls. ShowAutoPositionControls
    ''' reverses it, and LoadAutoPositions chooses between the two by whether any positions were
    ''' loaded.
    ''' </summary>
    Public Sub HidePositionControls()
        My.Forms.ContractForm.IsReady = False
        My.Forms.ContractForm.autofakposdelbutton.Visible = False
        My.Forms.ContractForm.autofakpostb5.Visible = False
        My.Forms.ContractForm.autofakpostb4.Visible = False
        My.Forms.ContractForm.autofakpostb3.Visible = False
        My.Forms.ContractForm.autofakpostb1.Visible = False
        My.Forms.ContractForm.autofakpostb6.Visible = False
        My.Forms.ContractForm.autofakpostb7.Visible = False
        My.Forms.ContractForm.autofakpostb9.Visible = False
        My.Forms.ContractForm.autofakpostb8.Visible = False
        My.Forms.ContractForm.autofakpostb2.Visible = False
        My.Forms.ContractForm.autofakposartikelcombo.Visible = False
        My.Forms.ContractForm.autofakposlab12.Visible = False
        My.Forms.ContractForm.autofakposlab14.Visible = False
        My.Forms.ContractForm.autofakposlab10.Visible = False
        My.Forms.ContractForm.autofakposlab13.Visible = False
        My.Forms.ContractForm.autofakposlab8.Visible = False
        My.Forms.ContractForm.autofakposlab16.Visible = False
        My.Forms.ContractForm.autofakposlab6.Visible = False
        My.Forms.ContractForm.autofakposlab5.Visible = False
        My.Forms.ContractForm.autofakposlab4.Visible = False
        My.Forms.ContractForm.autofakposlab15.Visible = False
        My.Forms.ContractForm.autofakposlab11.Visible = False
        My.Forms.ContractForm.autofakposlab9.Visible = False
        My.Forms.ContractForm.autofakposlab7.Visible = False
        My.Forms.ContractForm.autofakposlab1.Visible = False
        My.Forms.ContractForm.autofakposlab3.Visible = False
        My.Forms.ContractForm.autofakposlab2.Visible = False
        My.Forms.ContractForm.autofakpospb.Visible = False
        My.Forms.ContractForm.autofakposgruppecombo.Visible = False
    End Sub

End Module
