Imports System.Data.SqlClient

Imports ComponentFactory.Krypton.Toolkit
Imports Microsoft.VisualBasic.CompilerServices

Partial Module FormDataLoader

    Sub SyncInvoices()
        Dim flag1, flag2, flag3, flag4, flag5, flag6 As Boolean
        Try
            Dim SqlCon1 As New SqlConnection
            Dim SqlCon2 As New SqlConnection
            Dim cs As New SqlConnectionStringBuilder
            cs.DataSource = My.Forms.ContractForm.ServerName
            cs.InitialCatalog = My.Forms.ContractForm.DatabaseName
            cs.IntegratedSecurity = False
            cs.UserID = My.Forms.ContractForm.UserName
            cs.Password = My.Forms.ContractForm.Password
            SqlCon1.ConnectionString = cs.ConnectionString
            SqlCon1.Open()
            SqlCon2.ConnectionString = cs.ConnectionString
            SqlCon2.Open()
            Dim SqlComm2 As SqlCommand
            Dim SqlComm As SqlCommand
            Dim s As String
            Dim sr1 As SqlDataReader
            Dim maand1, jaar1, maand2, jaar2, maand3, jaar3, maand4, jaar4 As Long
            Dim periode, maandenVerschil, nieuwId, eqdnr As Long
            Dim maand As String
            Dim gevonden As Boolean
            SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)

            If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)
                Dim d As Date = SqlComm.ExecuteScalar
                If d.AddDays(1) < Date.Now Then
                    SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)
                    s = SqlComm.ExecuteNonQuery
                    SyncInvoices()
                Else

                End If


            Else
                SqlComm = New SqlCommand(StringDecoder.Decode("") & Date.Now.ToString & StringDecoder.Decode(""), SqlCon1)
                s = SqlComm.ExecuteNonQuery


                SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)
                If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                    s = StringDecoder.Decode("")
                    SqlComm = New SqlCommand(s, SqlCon1)
                    sr1 = SqlComm.ExecuteReader
                    While sr1.Read
                        maand1 = CLng(sr1(StringDecoder.Decode("")))
                        maand2 = CLng(sr1(StringDecoder.Decode("")))
                        jaar1 = CLng(sr1(StringDecoder.Decode("")))
                        If maand2 < maand1 Then
                            jaar2 = jaar1 + 1
                        Else
                            jaar2 = jaar1
                        End If
                        s = StringDecoder.Decode("") + Date.Now.ToString + StringDecoder.Decode("") + sr1(StringDecoder.Decode("")).ToString + StringDecoder.Decode("^įɚ") + sr1(StringDecoder.Decode("")).ToString + StringDecoder.Decode("#źȡ") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("!") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("""ĩ") + CStr(maand1) + StringDecoder.Decode(".") + CStr(jaar1) + StringDecoder.Decode(",") + CStr(maand2) + StringDecoder.Decode(".") + CStr(jaar2) + StringDecoder.Decode("") + StringDecoder.Decode("Z") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("Yģȸ̡") + sr1(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("""ĨȤ̥Ш")
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                        s = StringDecoder.Decode("") & sr1(StringDecoder.Decode("")).ToString
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                    End While
                    sr1.Close()
                End If

                SqlComm = New SqlCommand(StringDecoder.Decode("") & My.Forms.ContractForm.equipmentid, SqlCon1)
                s = SqlComm.ExecuteNonQuery
                s = StringDecoder.Decode("")
                SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)
                sr1 = SqlComm.ExecuteReader
                While sr1.Read
                    If sr1(StringDecoder.Decode("")) = StringDecoder.Decode("") Then
                        s = StringDecoder.Decode("")
                    End If
                    If sr1(StringDecoder.Decode("")) = StringDecoder.Decode("") Then
                        If s = StringDecoder.Decode("") Then
                            s += StringDecoder.Decode("")
                        Else
                            s += StringDecoder.Decode("")
                        End If
                    End If
                    If sr1(StringDecoder.Decode("")) = StringDecoder.Decode("") Then
                        If s = StringDecoder.Decode("") Then
                            s += StringDecoder.Decode("")
                        Else
                            s += StringDecoder.Decode("")
                        End If
                    End If
                    If sr1(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        flag1 = True
                    Else
                        flag1 = False
                    End If
                    If sr1(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        flag2 = True
                    Else
                        flag2 = False
                    End If
                    If sr1(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        flag3 = True
                    Else
                        flag3 = False
                    End If
                    If sr1(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        flag4 = True
                    Else
                        flag4 = False
                    End If
                    If sr1(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        flag5 = True
                    Else
                        flag5 = False
                    End If
                    If sr1(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        flag6 = True
                    Else
                        flag6 = False
                    End If
                End While
                sr1.Close()
                If Not s = StringDecoder.Decode("") Then
                    s = StringDecoder.Decode("QōɁ͑чԡ") & s
                End If
                SqlComm = New SqlCommand(StringDecoder.Decode("") & s, SqlCon1)
                sr1 = SqlComm.ExecuteReader
                While sr1.Read
                    periode = CLng(sr1(StringDecoder.Decode("")))
                    maand1 = CLng(sr1(StringDecoder.Decode("")))
                    maand2 = CLng(sr1(StringDecoder.Decode("")))
                    jaar1 = CLng(sr1(StringDecoder.Decode("")))
                    If maand2 < maand1 Then
                        jaar2 = jaar1 + 1
                    Else
                        jaar2 = jaar1
                    End If
                    maand3 = maand2 + 1 + periode
                    If maand3 > 12 Then
                        maand3 = maand3 - 12
                        jaar3 = jaar2 + 1
                    Else
                        jaar3 = jaar2
                    End If
                    maand4 = maand3 + (maand2 - maand1)
                    If maand4 < 0 Then
                        maand4 = maand4 + 12
                    End If
                    If maand4 > 12 Then
                        maand4 = maand4 - 12
                    End If
                    If maand4 < maand3 Then
                        jaar4 = jaar3 + 1
                    Else
                        jaar4 = jaar3
                    End If
                    maandenVerschil = -12 * (Date.Now.Year - jaar2) + maand2 - Date.Now.Month
                    If maandenVerschil <= 0 Then
                        s = StringDecoder.Decode("") + Date.Now.ToString + StringDecoder.Decode("") + sr1(StringDecoder.Decode("kť")).ToString + StringDecoder.Decode("^įɚ") + sr1(StringDecoder.Decode("")).ToString + StringDecoder.Decode("#źȡ") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("!") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("""ĩ") + CStr(maand1) + StringDecoder.Decode(".") + CStr(jaar1) + StringDecoder.Decode(",") + CStr(maand2) + StringDecoder.Decode(".") + CStr(jaar2) + StringDecoder.Decode("") + StringDecoder.Decode("Z") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("Yģȸ̡") + sr1(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("""ĨȤ̥Ш")
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                        s = StringDecoder.Decode("")
                        s += StringDecoder.Decode("")
                        s += StringDecoder.Decode("")
                        s += StringDecoder.Decode("")
                        s += StringDecoder.Decode("")
                        s += StringDecoder.Decode("")
                        s += StringDecoder.Decode("")
                        s += StringDecoder.Decode("")
                        s += StringDecoder.Decode("")
                        s = s & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("-") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("-")
                        If flag1 Then
                            s = s & ReplaceDashesWithSlash(CStr(sr1(StringDecoder.Decode("")))) & StringDecoder.Decode("-")
                        Else
                            s = s & ReplaceDashesWithSlash(CStr(sr1(StringDecoder.Decode("uŶɦͫѲ")))) & StringDecoder.Decode("-")
                        End If
                        s = s & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("-")
                        s += StringDecoder.Decode("")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        If flag2 Then
                            s = s & ReplaceDashesWithSlash(CStr(sr1(StringDecoder.Decode("")))) & StringDecoder.Decode("-")
                        Else
                            s = s & ReplaceDashesWithSlash(CStr(sr1(StringDecoder.Decode("")))) & StringDecoder.Decode("-")
                        End If
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("-")
                        s = s & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("-")
                        s = s & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("-")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & StringDecoder.Decode("&") & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("%ĭ")
                        s = s & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("-")
                        s = s & maand3 & StringDecoder.Decode("-")
                        s = s & maand4 & StringDecoder.Decode("-")
                        s = s & jaar3 & StringDecoder.Decode("-")
                        s = s & jaar4 & StringDecoder.Decode("-")
                        s = s & CStr(sr1(StringDecoder.Decode("kť"))) & StringDecoder.Decode("")
                        If flag3 Then
                            s = s + (StringDecoder.Decode("&") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("%ĭ"))
                        Else
                            s = s + (StringDecoder.Decode("&") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("%ĭ"))
                        End If
                        If flag4 Then
                            s = s + (StringDecoder.Decode("&") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("%ĭ"))
                        Else
                            s = s + (StringDecoder.Decode("&") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("%ĭ"))
                        End If
                        If flag5 Then
                            s = s + (StringDecoder.Decode("&") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("%ĭ"))
                        Else
                            s = s + (StringDecoder.Decode("&") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("%ĭ"))
                        End If
                        s = s & ReplaceDashesWithSlash(CStr(sr1(StringDecoder.Decode("")))) & StringDecoder.Decode("-")
                        s = s & ReplaceDashesWithSlash(CStr(sr1(StringDecoder.Decode("")))) & StringDecoder.Decode("-")
                        s = s & ReplaceDashesWithSlash(CStr(sr1(StringDecoder.Decode("")))) & StringDecoder.Decode("-")
                        If flag6 Then
                            s = s & StringDecoder.Decode("&") & sr1(StringDecoder.Decode("")).ToString & StringDecoder.Decode("%ĭ")
                        Else
                            s = s & StringDecoder.Decode("&") & sr1(StringDecoder.Decode("")).ToString & StringDecoder.Decode("%ĭ")
                        End If
                        s += StringDecoder.Decode("")
                        s += StringDecoder.Decode("")
                        s = s & CStr(sr1(StringDecoder.Decode(""))) & StringDecoder.Decode("-")
                        s = s & StringDecoder.Decode("") & Date.Now.Date.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ")
                        s = s + (StringDecoder.Decode("&") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("%ĭ"))
                        s = s + (StringDecoder.Decode("&") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("%ĭ") + ReplaceDashesWithSlash(sr1(StringDecoder.Decode("")).ToString))
                        If sr1(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                            s += StringDecoder.Decode("")
                        Else
                            s += StringDecoder.Decode("")
                        End If
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                        SqlComm2 = New SqlCommand(StringDecoder.Decode(""), SqlCon2)
                        eqdnr = SqlComm2.ExecuteScalar
                        Application.DoEvents()
                        SqlComm2 = New SqlCommand(StringDecoder.Decode("") & My.Forms.ContractForm.equipmentid & StringDecoder.Decode("-") & sr1(StringDecoder.Decode("kť")).ToString & StringDecoder.Decode("-") & eqdnr & StringDecoder.Decode("("), SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                    End If
                End While
                sr1.Close()
                Application.DoEvents()
                SqlComm = New SqlCommand(StringDecoder.Decode("") & My.Forms.ContractForm.equipmentid, SqlCon1)
                sr1 = SqlComm.ExecuteReader
                While sr1.Read
                    SqlComm2 = New SqlCommand(StringDecoder.Decode("") & CStr(sr1(StringDecoder.Decode("kĳ"))) & StringDecoder.Decode("") & sr1(StringDecoder.Decode("kİ")).ToString, SqlCon2)
                    s = SqlComm2.ExecuteNonQuery
                End While
                sr1.Close()

                SynchronizeInvoices()

                SqlComm = New SqlCommand(StringDecoder.Decode("") & My.Forms.ContractForm.equipmentid.ToString, SqlCon1)
                s = SqlComm.ExecuteNonQuery


                SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)
                Dim eqdid As Long = SqlComm.ExecuteScalar
                SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)
                If SqlComm.ExecuteScalar = StringDecoder.Decode("") Then
                    maand1 = Date.Now.Month
                    jaar1 = Date.Now.Year
                    Dim m As Long
                    For m = 1 To 12
                        maand = m.ToString
                        If m < 10 Then
                            maand = StringDecoder.Decode("1") & maand
                        End If
                        s = StringDecoder.Decode("") & maand & StringDecoder.Decode("")

                        If m <= maand1 Then
                            s = s & StringDecoder.Decode("") & maand1.ToString & StringDecoder.Decode("") & jaar1.ToString & StringDecoder.Decode("") & maand & StringDecoder.Decode("$Ōɐ̡")
                            s = s & StringDecoder.Decode("") & maand1.ToString & StringDecoder.Decode("") & (jaar1 - 1).ToString & StringDecoder.Decode("") & maand & StringDecoder.Decode("+ġ")
                        Else
                            s = s & StringDecoder.Decode("") & maand & StringDecoder.Decode("") & (jaar1 - 1).ToString
                        End If

                        SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)
                        If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                            s += StringDecoder.Decode("")
                        End If

                        SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)
                        If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                            s += StringDecoder.Decode("")
                        End If

                        SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)
                        If SqlComm.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                            s += StringDecoder.Decode("")
                        End If

                        SqlComm = New SqlCommand(s, SqlCon1)
                        sr1 = SqlComm.ExecuteReader
                        While sr1.Read
                            If Not GetBit(CLng(sr1(StringDecoder.Decode("kť"))), m) Then
                                SqlComm2 = New SqlCommand(StringDecoder.Decode("") & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("""ĨȤ̥Э") & sr1(StringDecoder.Decode("")).ToString & StringDecoder.Decode(""), SqlCon2)
                                s = SqlComm2.ExecuteNonQuery
                                SqlComm2 = New SqlCommand(StringDecoder.Decode(""), SqlCon2)
                                nieuwId = SqlComm2.ExecuteScalar
                                s = StringDecoder.Decode("")
                                s = s & ReplaceDashesWithSlash(NewLateBinding.LateGet(Nothing, GetType(Math), StringDecoder.Decode("Wūɶͬѥ"), New Object() {sr1(StringDecoder.Decode("")) / sr1(StringDecoder.Decode("")), 3}, Nothing, Nothing, Nothing).ToString)
                                s = s + (StringDecoder.Decode(".Ħ") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("$ĮȦ") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("$ĮȦ") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("%ĭ") + sr1(StringDecoder.Decode("kť")).ToString + StringDecoder.Decode("-") + nieuwId.ToString + StringDecoder.Decode("("))
                                SqlComm2 = New SqlCommand(s, SqlCon2)
                                s = SqlComm2.ExecuteNonQuery
                                If sr1(StringDecoder.Decode("")) > 0 Then
                                    s = StringDecoder.Decode("") & sr1(StringDecoder.Decode("kť")).ToString & StringDecoder.Decode("-") & nieuwId.ToString & StringDecoder.Decode("(")
                                    SqlComm2 = New SqlCommand(s, SqlCon2)
                                    s = SqlComm2.ExecuteNonQuery
                                End If
                                If eqdid > 0 Then
                                    SqlComm2 = New SqlCommand(StringDecoder.Decode("") & Date.Now.ToString.Substring(0, 10) & StringDecoder.Decode("#įȱ̭") & nieuwId.ToString & StringDecoder.Decode("("), SqlCon2)
                                    s = SqlComm2.ExecuteNonQuery
                                    SqlComm2 = New SqlCommand(StringDecoder.Decode("") & nieuwId.ToString, SqlCon2)
                                    s = SqlComm2.ExecuteNonQuery
                                End If
                                SqlComm2 = New SqlCommand(StringDecoder.Decode("") & My.Forms.ContractForm.equipmentid.ToString & StringDecoder.Decode("-") & sr1(StringDecoder.Decode("kť")).ToString & StringDecoder.Decode("-") & m.ToString & StringDecoder.Decode("("), SqlCon2)
                                s = SqlComm2.ExecuteNonQuery
                                s = StringDecoder.Decode("") & Date.Now.ToString & StringDecoder.Decode("") & sr1(StringDecoder.Decode("kť")).ToString & StringDecoder.Decode("[ĢȨ̤ХԨ")
                                SqlComm2 = New SqlCommand(s, SqlCon2)
                                s = SqlComm2.ExecuteNonQuery
                            End If
                        End While
                        sr1.Close()
                    Next
                    SqlComm = New SqlCommand(StringDecoder.Decode("") & My.Forms.ContractForm.equipmentid.ToString, SqlCon1)
                    sr1 = SqlComm.ExecuteReader
                    While sr1.Read
                        SetBit(CLng(sr1(StringDecoder.Decode("kİ"))), CLng(sr1(StringDecoder.Decode("kĳ"))))
                    End While
                    sr1.Close()
                    SqlComm = New SqlCommand(StringDecoder.Decode("") & My.Forms.ContractForm.equipmentid.ToString, SqlCon1)
                    s = SqlComm.ExecuteNonQuery
                End If

                s = StringDecoder.Decode("")
                SqlComm = New SqlCommand(s, SqlCon1)
                sr1 = SqlComm.ExecuteReader
                While sr1.Read
                    gevonden = False
                    Dim i As Integer
                    For i = 1 To 12
                        maand = CStr(i)
                        If maand.Length = 1 Then
                            maand = StringDecoder.Decode("1") & maand
                        End If
                        SqlComm2 = New SqlCommand(StringDecoder.Decode("") & maand & StringDecoder.Decode("") & sr1(StringDecoder.Decode("")).ToString, SqlCon2)
                        If Not IsNothing(SqlComm2.ExecuteScalar) Then
                            If SqlComm2.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                                gevonden = True
                            End If
                        End If
                    Next
                    If Not gevonden Then
                        maand1 = CLng(sr1(StringDecoder.Decode("")))
                        maand2 = CLng(sr1(StringDecoder.Decode("")))
                        jaar1 = CLng(sr1(StringDecoder.Decode("")))
                        If maand2 < maand1 Then
                            jaar2 = jaar1 + 1
                        Else
                            jaar2 = jaar1
                        End If
                        s = StringDecoder.Decode("") + Date.Now.ToString + StringDecoder.Decode("") + sr1(StringDecoder.Decode("")).ToString + StringDecoder.Decode("^įɚ") + sr1(StringDecoder.Decode("")).ToString + StringDecoder.Decode("#źȡ") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("!") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("""ĩ") + CStr(maand1) + StringDecoder.Decode(".") + CStr(jaar1) + StringDecoder.Decode(",") + CStr(maand2) + StringDecoder.Decode(".") + CStr(jaar2) + StringDecoder.Decode("") + StringDecoder.Decode("Z") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("Yģȸ̡") + sr1(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + sr1(StringDecoder.Decode("")) + StringDecoder.Decode("""ĨȤ̥Ш")
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                        s = StringDecoder.Decode("") & sr1(StringDecoder.Decode("")).ToString
                        SqlComm2 = New SqlCommand(s, SqlCon2)
                        s = SqlComm2.ExecuteNonQuery
                    End If
                End While
                sr1.Close()
                SqlComm = New SqlCommand(StringDecoder.Decode(""), SqlCon1)
                s = SqlComm.ExecuteNonQuery

            End If


            SqlCon1.Close()
            SqlCon2.Close()

            InsertLogEntry(StringDecoder.Decode(""))
        Catch ex As Exception
            ReportError(ex)
        End Try

        RefreshRibbonCounts()
    End Sub


End Module
