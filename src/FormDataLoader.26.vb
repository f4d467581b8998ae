Imports System.Data.SqlClient
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts

Partial Module FormDataLoader

    Public Sub LoadInvoiceGrid()
        Try

            Dim sqlcon As New SqlConnection
            Dim sqlcon2 As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            sqlconstr.DataSource = My.Forms.zeefaktur.DatabaseServer
            sqlconstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = My.Forms.zeefaktur.DatabaseUser
            sqlconstr.Password = My.Forms.zeefaktur.DatabasePassword
            sqlcon.ConnectionString = sqlconstr.ConnectionString
            sqlcon.Open()
            sqlcon2.ConnectionString = sqlconstr.ConnectionString
            sqlcon2.Open()
            My.Forms.zeefaktur.fakrgautogrid.Rows.Clear()
            '-------rechn 1. bis letzter------
            Dim sqlcmd1 As New SqlCommand("select * from rechn", sqlcon)
            Dim rdr1 As SqlDataReader
            rdr1 = sqlcmd1.ExecuteReader
            While rdr1.Read
                Dim zp As Boolean
                Dim audruk As Boolean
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
                If zpwann = StringDecoder.Decode("4įȲ̱") Then
                    zpwann = StringDecoder.Decode(")")
                End If
                Dim gesbog As Decimal = 0
                Dim cmdbog As New SqlCommand("select * from rechab where rechid = " & rdr1(StringDecoder.Decode("kť")), sqlcon2)
                Dim rdrbog As SqlDataReader
                rdrbog = cmdbog.ExecuteReader
                Dim posi As Integer = 0
                While rdrbog.Read
                    If Not IsDBNull(rdrbog("abzug")) Then
                        posi += 1
                    End If
                    Dim zwsumme As Decimal
                    zwsumme = rdrbog(StringDecoder.Decode("hšɭͥѤ")) * rdrbog("rgpr")
                    zwsumme = zwsumme - (zwsumme / 100 * rdrbog("brabt"))
                    zwsumme = zwsumme - (zwsumme / 100 * rdrbog("batra1"))
                    zwsumme = zwsumme - (zwsumme / 100 * rdrbog("batra2"))
                    zwsumme = zwsumme * (1 + (rdrbog("mwst") / 100))
                    gesbog += zwsumme
                End While
                rdrbog.Close()
                My.Forms.zeefaktur.fakrgautogrid.Rows.Add(rdr1(StringDecoder.Decode("kť")).ToString, (rdr1(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + rdr1("name")), rdr1("datum"), CDbl(posi), zpwann, audruk, zp, CDbl(Math.Round(gesbog, 2)))
            End While
            rdr1.Close()
            sqlcon2.Close()
            sqlcon.Close()
            If My.Forms.zeefaktur.fakrgautogrid.Rows.Count = 0 Then
                My.Forms.zeefaktur.autofaknavigator.Visible = False
                My.Forms.zeefaktur.fakvertragswesenpage.Text = StringDecoder.Decode("ţŶŧűš'ɭślēɨ")
            Else
                My.Forms.zeefaktur.autofaknavigator.Visible = True
                My.Forms.zeefaktur.fakvertragswesenpage.Text = StringDecoder.Decode("ţŶŧűš'ť ") & My.Forms.zeefaktur.fakrgautogrid.Rows.Count & StringDecoder.Decode("""Ĩ")
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub LoadCustomerDetails(ByVal kunde As String)
        Try
            Dim sqlcon As New SqlConnection
            Dim sqlconstr As New SqlConnectionStringBuilder
            Dim sqlcmd1 As SqlCommand
            Dim rdr1 As SqlDataReader
            sqlconstr.DataSource = My.Forms.zeefaktur.DatabaseServer
            sqlconstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            sqlconstr.IntegratedSecurity = False
            sqlconstr.UserID = My.Forms.zeefaktur.DatabaseUser
            sqlconstr.Password = My.Forms.zeefaktur.DatabasePassword
            sqlcon.ConnectionString = sqlconstr.ConnectionString
            sqlcon.Open()
            sqlcmd1 = New SqlCommand("select * from autofaknamen where locationid = @locationid", sqlcon)
            sqlcmd1.Parameters.AddWithValue("@locationid", kunde)
            rdr1 = sqlcmd1.ExecuteReader
            While rdr1.Read
                My.Forms.zeefaktur.autofaknamlab.Text = rdr1(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.zeefaktur.autofakvornamlab.Text = rdr1("vorname")
                My.Forms.zeefaktur.autofakanschriftlab.Text = rdr1("anschrift")
                My.Forms.zeefaktur.autofakortlab.Text = rdr1(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode("#įȡ") + rdr1(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + rdr1(StringDecoder.Decode("lŰɵ"))
                My.Forms.zeefaktur.autofakrgradio.Checked = True
                My.Forms.zeefaktur.autofakktotb.Text = ""
                My.Forms.zeefaktur.autofakbanktb.Text = ""
                My.Forms.zeefaktur.autofakblztb.Text = ""
                My.Forms.zeefaktur.autofakinhabertb.Text = ""
            End While
            My.Forms.zeefaktur.autofakkdnrlab.Text = StringDecoder.Decode("ŮĕŤġtĒɽĢűƟ ") & kunde
            rdr1.Close()
            sqlcon.Close()
            My.Forms.zeefaktur.autofakspeichernbutton.Visible = True
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Public Sub SaveInvoice()
        If My.Forms.zeefaktur.fkf = True Then
            Try

                Dim sqlcon As New SqlConnection
                Dim sqlconstr As New SqlConnectionStringBuilder
                sqlconstr.DataSource = My.Forms.zeefaktur.DatabaseServer
                sqlconstr.InitialCatalog = My.Forms.zeefaktur.DatabaseName
                sqlconstr.IntegratedSecurity = False
                sqlconstr.UserID = My.Forms.zeefaktur.DatabaseUser
                sqlconstr.Password = My.Forms.zeefaktur.DatabasePassword
                sqlcon.ConnectionString = sqlconstr.ConnectionString
                sqlcon.Open()
                Dim ss As String
                ss = "%" & My.Forms.zeefaktur.autofakbembox.Text & "%"
                ss = ss & StringDecoder.Decode("ƛƚǿƙǨƣǟƘĩ'Ɉİį") & My.Forms.zeefaktur.autofakrgpicker1.Value.Date.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                ss = ss & StringDecoder.Decode("ƛƚǿƙǨƣǟƘĩ'Ɉİȇ") & My.Forms.zeefaktur.autofakrgpicker1.Value.Date.Year.ToString
                ss = ss & StringDecoder.Decode("ƛƚǿƙǨƣǟƘĩ'Ɉİĩ ƷũĪ") & My.Forms.zeefaktur.autofakrgpicker1.Value.Date.Month.ToString
                ss = ss & StringDecoder.Decode("ƟŢĩűūŦƙŵȀt'ǩĹɵɕ1 ") & My.Forms.zeefaktur.autofakrgpicker2.Value.Date.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                ss = ss & StringDecoder.Decode("ƟŢĩűūŦƙŵȀt'ǩĹɵɕ2 ") & My.Forms.zeefaktur.autofakrgpicker3.Value.Date.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                ss = ss & StringDecoder.Decode("ƟŢĩűūŦƙŵȀt'ǩĹɵɕ3 ") & My.Forms.zeefaktur.autofakrgpicker4.Value.Date.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                ss = ss & StringDecoder.Decode("ƟŢĩűūŦƙŵȀt'ǩĹɵɕ4 ") & My.Forms.zeefaktur.autofakrgpicker5.Value.Date.ToString.Substring(0, 10) & StringDecoder.Decode("&")
                ss = ss & StringDecoder.Decode("ƟƙũŞƙŵ'Ɉİį%") & My.Forms.zeefaktur.autofakfussbox.Text & StringDecoder.Decode("&")
                If My.Forms.zeefaktur.autofakrgradio.Checked = True Then
                    ss = ss & StringDecoder.Decode("ƩũŦŮƍūŤűƪɥũƜƩ'Ɉİį%%ij")
                Else
                    ss = ss & StringDecoder.Decode("ƩũŦŮƍūŤűƪɥũƜƩ'Ɉİį!ij")
                    If My.Forms.zeefaktur.autofakrglsbox.Checked = True Then
                        ss = ss & StringDecoder.Decode("ƏĪĩƣƙƙŞġ'Ɉİį%ij")
                    Else
                        ss = ss & StringDecoder.Decode("ƏĪĩƣƙƙŞġ'Ɉİį!ij")
                    End If
                    ss = ss & StringDecoder.Decode("ƏĶũŤƝũƹ'Ɉİį%") & My.Forms.zeefaktur.autofakktotb.Text & StringDecoder.Decode("&")
                    ss = ss & StringDecoder.Decode("ƏĶũŤƩũŦ'Ɉİį%") & My.Forms.zeefaktur.autofakblztb.Text & StringDecoder.Decode("&")
                    ss = ss & StringDecoder.Decode("ƏĲĩŦİġŜ'Ɉİį%") & My.Forms.zeefaktur.autofakbanktb.Text & StringDecoder.Decode("&")
                    ss = ss & StringDecoder.Decode("ƏĩŢɻűƟũŦ'Ɉİį%") & My.Forms.zeefaktur.autofakinhabertb.Text & StringDecoder.Decode("&")
                End If
                If My.Forms.zeefaktur.autofaknoskontoradio.Checked = True Or CDec(My.Forms.zeefaktur.autofakskontoprozenttb.Text) = 0 Then
                    ss = ss & StringDecoder.Decode("ǎƚɿƛɼűƞ'Ɉİį!ij")
                    ss = ss & StringDecoder.Decode("ǎƚɿƛɼűƞŮǨŲĩŦĩ'Ɉİį1ij")
                Else
                    ss = ss & StringDecoder.Decode("ǎƚɿƛɼűƞŮǨŲĩŦĩ'Ɉİį") & ReplaceDashesWithSlash(My.Forms.zeefaktur.autofakskontoprozenttb.Text)
                    ss = ss & StringDecoder.Decode("ijǎƚɿƛɼűƞŮƠũĭ'Ɉİį") & My.Forms.zeefaktur.autofakskontotagetb.Text
                    ss = ss & StringDecoder.Decode("ij")
                End If

                ss = ss & StringDecoder.Decode("ŧɿƚǨƣƮƘĩƣ'Ɉİē") & My.Forms.zeefaktur.flp
                Dim it As SqlCommand
                it = New SqlCommand(ss, sqlcon)
                ss = it.ExecuteNonQuery
                sqlcon.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    Public Sub RefreshGridTotals()
        If My.Forms.zeefaktur.fkf = True Then
            For Each zeile As DataGridViewRow In My.Forms.zeefaktur.fakrgautogrid.Rows
                If CInt(zeile.Cells(0).Value) = My.Forms.zeefaktur.flp Then

                    Dim pruk As Boolean
                    Dim lserklz As Boolean
                    If My.Forms.zeefaktur.autofakrgradio.Checked = True Then
                        pruk = True
                        lserklz = False
                    ElseIf My.Forms.zeefaktur.autofakrglsbox.Checked = True Then
                        pruk = True
                        lserklz = True
                    Else
                        pruk = False
                        lserklz = True
                    End If
                    Dim zp As String
                    If My.Forms.zeefaktur.autofaknoskontoradio.Checked = True Or CDec(My.Forms.zeefaktur.autofakskontoprozenttb.Text) = 0 Then
                        zp = ""
                    Else
                        zp = My.Forms.zeefaktur.autofakskontoprozenttb.Text
                    End If
                    zeile.Cells(2).Value = My.Forms.zeefaktur.autofakrgpicker1.Value.ToString.Substring(0, 10)
                    zeile.Cells(5).Value = pruk
                    zeile.Cells(6).Value = lserklz
                    zeile.Cells(4).Value = zp
                    'jetzt noch brutto berechnen
                    Try

                        Dim sqlcon2 As New SqlConnection
                        Dim sqlconstr2 As New SqlConnectionStringBuilder
                        sqlconstr2.DataSource = My.Forms.zeefaktur.DatabaseServer
                        sqlconstr2.InitialCatalog = My.Forms.zeefaktur.DatabaseName
                        sqlconstr2.IntegratedSecurity = False
                        sqlconstr2.UserID = My.Forms.zeefaktur.DatabaseUser
                        sqlconstr2.Password = My.Forms.zeefaktur.DatabasePassword
                        sqlcon2.ConnectionString = sqlconstr2.ConnectionString
                        sqlcon2.Open()
                        Dim sqlcmd2 As SqlCommand
                        Dim sqldr2 As SqlDataReader
                        Dim summe As Decimal = 0
                        sqlcmd2 = New SqlCommand("select * from rechab where rechid = " & My.Forms.zeefaktur.flp, sqlcon2)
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
                        sqlcmd2 = New SqlCommand("update rechn set brkb =  where rechid = " & My.Forms.zeefaktur.flp, sqlcon2)
                        Dim ss As String
                        ss = sqlcmd2.ExecuteNonQuery
                        zeile.Cells(7).Value = FormatCodeWithComma(CStr(summe), 5, 2)
                        sqlcon2.Close()
                    Catch ex As Exception
                        ReportError(ex)
                    End Try
                End If
            Next
        End If
    End Sub

    Public Sub HidePositionControls()
        My.Forms.zeefaktur.fkg = False
        My.Forms.zeefaktur.autofakposdelbutton.Visible = False
        My.Forms.zeefaktur.autofakpostb5.Visible = False
        My.Forms.zeefaktur.autofakpostb4.Visible = False
        My.Forms.zeefaktur.autofakpostb3.Visible = False
        My.Forms.zeefaktur.autofakpostb1.Visible = False
        My.Forms.zeefaktur.autofakpostb6.Visible = False
        My.Forms.zeefaktur.autofakpostb7.Visible = False
        My.Forms.zeefaktur.autofakpostb9.Visible = False
        My.Forms.zeefaktur.autofakpostb8.Visible = False
        My.Forms.zeefaktur.autofakpostb2.Visible = False
        My.Forms.zeefaktur.autofakposartikelcombo.Visible = False
        My.Forms.zeefaktur.autofakposlab12.Visible = False
        My.Forms.zeefaktur.autofakposlab14.Visible = False
        My.Forms.zeefaktur.autofakposlab10.Visible = False
        My.Forms.zeefaktur.autofakposlab13.Visible = False
        My.Forms.zeefaktur.autofakposlab8.Visible = False
        My.Forms.zeefaktur.autofakposlab16.Visible = False
        My.Forms.zeefaktur.autofakposlab6.Visible = False
        My.Forms.zeefaktur.autofakposlab5.Visible = False
        My.Forms.zeefaktur.autofakposlab4.Visible = False
        My.Forms.zeefaktur.autofakposlab15.Visible = False
        My.Forms.zeefaktur.autofakposlab11.Visible = False
        My.Forms.zeefaktur.autofakposlab9.Visible = False
        My.Forms.zeefaktur.autofakposlab7.Visible = False
        My.Forms.zeefaktur.autofakposlab1.Visible = False
        My.Forms.zeefaktur.autofakposlab3.Visible = False
        My.Forms.zeefaktur.autofakposlab2.Visible = False
        My.Forms.zeefaktur.autofakpospb.Visible = False
        My.Forms.zeefaktur.autofakposgruppecombo.Visible = False
    End Sub

End Module
