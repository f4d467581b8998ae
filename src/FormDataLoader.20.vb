Imports System.Data.SqlClient
Imports System
Imports System.Net.Mail
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports Microsoft.VisualBasic.ApplicationServices

Partial Module FormDataLoader

    Public Sub RecalculateContractInvoice()
        Try
            Dim n101 As Decimal
            If zeefaktur.vertragartikelmwstlabel.Text <> ("") Then n101 = CType(zeefaktur.vertragartikelmwstlabel.Text.Substring(0, zeefaktur.vertragartikelmwstlabel.Text.Length - 1).Trim, Decimal)
            Dim n102 As Integer = CType(zeefaktur.vertragartikelanzahlbox.Text, Integer)
            Dim n103 As Decimal = CType(zeefaktur.vertragartikelpreisbox.Text, Decimal)
            Dim n104 As Decimal = CType(zeefaktur.vertragartikelarabattbox.Text, Decimal)
            Dim n105 As Decimal = CType(zeefaktur.vertragartikelsrabattbox.Text, Decimal)
            Dim n106 As Decimal = CType(zeefaktur.vertragartikelmrabattbox.Text, Decimal)
            Dim n107 As Decimal = CType(zeefaktur.vertragartikelversandbox.Text, Decimal)
            Dim cn03 As New SqlConnection
            Dim csb As New SqlConnectionStringBuilder
            Dim pn05 As String = ("")
            Dim b46 As Boolean = False
            csb.DataSource = zeefaktur.DatabaseServer
            csb.InitialCatalog = zeefaktur.DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = zeefaktur.DatabaseUser
            csb.Password = zeefaktur.DatabasePassword
            cn03.ConnectionString = csb.ConnectionString
            cn03.Open()
            If zeefaktur.vertragartikelcombo.Visible = True Then
                pn05 = zeefaktur.vertragartikelcombo.SelectedItem.ToString
            Else
                Dim str As String = zeefaktur.vertragartikellabel.Text
                Dim i As Integer = 0
                Do While (i < str.Length)
                    If b46 = False Then
                        If str.Substring(i, 1) = ("!") Then
                            b46 = True
                        Else
                            pn05 &= str.Substring(i, 1)
                        End If
                    End If
                    i += 1
                Loop
            End If
            Dim Zaehler As Integer = 0
            Dim cmd As New SqlCommand(("") & pn05 & ("&"), cn03)
            Dim n109 As Integer = CType(cmd.ExecuteScalar, Integer)
            Dim n110 As Integer = 0
            If zeefaktur.rlcb01.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb02.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb03.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb04.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb05.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb06.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb07.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb08.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb09.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb10.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb11.Checked = True Then
                n110 += 1
            End If
            If zeefaktur.rlcb12.Checked = True Then
                n110 += 1
            End If
            Dim n111 As Decimal = (n110 / n109)
            Dim n112 As Decimal = n102 * n103 * n111
            zeefaktur.vertragartikelsumlab1.Text = FormatFixedLengthCode((n112).ToString, 5, 2)
            Dim n113 As Decimal = (n112 * n104) / 100
            zeefaktur.vertragartikelsumlab2.Text = ("/ġ") & FormatFixedLengthCode(n113, 5, 2)
            Dim n114 As Decimal = ((n112 - n113) * n105) / 100
            zeefaktur.vertragartikelsumlab3.Text = ("/ġ") & FormatFixedLengthCode(n114, 5, 2)
            Dim n115 As Decimal = (((n112 - n113) - n114) * n106) / 100
            zeefaktur.vertragartikelsumlab4.Text = ("/ġ") & FormatFixedLengthCode(n115, 5, 2)
            n107 = (n107 * n110)
            zeefaktur.vertragartikelsumlab5.Text = FormatFixedLengthCode(n107.ToString, 5, 2)
            Dim n116 As Decimal
            Dim n117 As Decimal
            If zeefaktur.vertragartikelnettolabel1.Text = ("") Then
                n116 = Math.Round((((n112 - n113) - n114) - n115) + (n107 / (1 + (zeefaktur.flj / 100))), 2)
                zeefaktur.vertragartikelgsumlabn.Text = FormatFixedLengthCode(n116, 5, 2)
                n117 = Math.Round((((((n112 - n113) - n114) - n115) * (1 + (n101 / 100))) + n107), 2)
                zeefaktur.vertragartikelgsumlabb.Text = FormatFixedLengthCode(n117, 5, 2)
            Else
                n116 = ((((n112 - n113) - n114) - n115) / (1 + (n101 / 100))) + (n107 / (1 + (zeefaktur.flj / 100)))
                zeefaktur.vertragartikelgsumlabn.Text = FormatFixedLengthCode(n116, 5, 2)
                n117 = (((n112 - n113) - n114) - n115) + n107
                zeefaktur.vertragartikelgsumlabb.Text = FormatFixedLengthCode(n117, 5, 2)
            End If
            zeefaktur.rlnettobox13.Text = zeefaktur.vertragartikelgsumlabn.Text
            zeefaktur.rlbruttobox13.Text = zeefaktur.vertragartikelgsumlabb.Text
            Dim n118 As Integer = zeefaktur.vertragbeginnmonatcombo.SelectedIndex + 1 + zeefaktur.vertraglaufzeitdauercombo.SelectedIndex
            If n118 > 12 Then n118 -= 12
            zeefaktur.rlnettobox01.Text = ("4įȲ̱")
            zeefaktur.rlnettobox02.Text = ("4įȲ̱")
            zeefaktur.rlnettobox03.Text = ("4įȲ̱")
            zeefaktur.rlnettobox04.Text = ("4įȲ̱")
            zeefaktur.rlnettobox05.Text = ("4įȲ̱")
            zeefaktur.rlnettobox06.Text = ("4įȲ̱")
            zeefaktur.rlnettobox07.Text = ("4įȲ̱")
            zeefaktur.rlnettobox08.Text = ("4įȲ̱")
            zeefaktur.rlnettobox09.Text = ("4įȲ̱")
            zeefaktur.rlnettobox10.Text = ("4įȲ̱")
            zeefaktur.rlnettobox11.Text = ("4įȲ̱")
            zeefaktur.rlnettobox12.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox01.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox02.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox03.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox04.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox05.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox06.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox07.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox08.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox09.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox10.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox11.Text = ("4įȲ̱")
            zeefaktur.rlbruttobox12.Text = ("4įȲ̱")
            If zeefaktur.vertragrechnungslegungscombo.SelectedIndex = 0 Then
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2İ") Then
                    zeefaktur.rlnettobox01.Visible = True
                    zeefaktur.rlnettobox01.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox01.Visible = True
                    zeefaktur.rlbruttobox01.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2ĳ") Then
                    zeefaktur.rlnettobox02.Visible = True
                    zeefaktur.rlnettobox02.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox02.Visible = True
                    zeefaktur.rlbruttobox02.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2Ĳ") Then
                    zeefaktur.rlnettobox03.Visible = True
                    zeefaktur.rlnettobox03.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox03.Visible = True
                    zeefaktur.rlbruttobox03.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2ĵ") Then
                    zeefaktur.rlnettobox04.Visible = True
                    zeefaktur.rlnettobox04.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox04.Visible = True
                    zeefaktur.rlbruttobox04.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2Ĵ") Then
                    zeefaktur.rlnettobox05.Visible = True
                    zeefaktur.rlnettobox05.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox05.Visible = True
                    zeefaktur.rlbruttobox05.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2ķ") Then
                    zeefaktur.rlnettobox06.Visible = True
                    zeefaktur.rlnettobox06.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox06.Visible = True
                    zeefaktur.rlbruttobox06.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2Ķ") Then
                    zeefaktur.rlnettobox07.Visible = True
                    zeefaktur.rlnettobox07.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox07.Visible = True
                    zeefaktur.rlbruttobox07.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2Ĺ") Then
                    zeefaktur.rlnettobox08.Visible = True
                    zeefaktur.rlnettobox08.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox08.Visible = True
                    zeefaktur.rlbruttobox08.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("2ĸ") Then
                    zeefaktur.rlnettobox09.Visible = True
                    zeefaktur.rlnettobox09.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox09.Visible = True
                    zeefaktur.rlbruttobox09.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("3ı") Then
                    zeefaktur.rlnettobox10.Visible = True
                    zeefaktur.rlnettobox10.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox10.Visible = True
                    zeefaktur.rlbruttobox10.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("3İ") Then
                    zeefaktur.rlnettobox11.Visible = True
                    zeefaktur.rlnettobox11.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox11.Visible = True
                    zeefaktur.rlbruttobox11.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If DateTime.Now.Date.ToString.Substring(3, 2) = ("3ĳ") Then
                    zeefaktur.rlnettobox12.Visible = True
                    zeefaktur.rlnettobox12.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox12.Visible = True
                    zeefaktur.rlbruttobox12.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
            ElseIf zeefaktur.vertragrechnungslegungscombo.SelectedIndex = 1 Then
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("2İ") Then
                    zeefaktur.rlnettobox01.Visible = True
                    zeefaktur.rlnettobox01.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox01.Visible = True
                    zeefaktur.rlbruttobox01.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("2ĳ") Then
                    zeefaktur.rlnettobox02.Visible = True
                    zeefaktur.rlnettobox02.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox02.Visible = True
                    zeefaktur.rlbruttobox02.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("2Ĳ") Then
                    zeefaktur.rlnettobox03.Visible = True
                    zeefaktur.rlnettobox03.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox03.Visible = True
                    zeefaktur.rlbruttobox03.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("2ĵ") Then
                    zeefaktur.rlnettobox04.Visible = True
                    zeefaktur.rlnettobox04.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox04.Visible = True
                    zeefaktur.rlbruttobox04.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("2Ĵ") Then
                    zeefaktur.rlnettobox05.Visible = True
                    zeefaktur.rlnettobox05.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox05.Visible = True
                    zeefaktur.rlbruttobox05.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("2ķ") Then
                    zeefaktur.rlnettobox06.Visible = True
                    zeefaktur.rlnettobox06.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox06.Visible = True
                    zeefaktur.rlbruttobox06.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("2Ķ") Then
                    zeefaktur.rlnettobox07.Visible = True
                    zeefaktur.rlnettobox07.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox07.Visible = True
                    zeefaktur.rlbruttobox07.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("2Ĺ") Then
                    zeefaktur.rlnettobox08.Visible = True
                    zeefaktur.rlnettobox08.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox08.Visible = True
                    zeefaktur.rlbruttobox08.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("2ĸ") Then
                    zeefaktur.rlnettobox09.Visible = True
                    zeefaktur.rlnettobox09.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox09.Visible = True
                    zeefaktur.rlbruttobox09.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("3ı") Then
                    zeefaktur.rlnettobox10.Visible = True
                    zeefaktur.rlnettobox10.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox10.Visible = True
                    zeefaktur.rlbruttobox10.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("3İ") Then
                    zeefaktur.rlnettobox11.Visible = True
                    zeefaktur.rlnettobox11.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox11.Visible = True
                    zeefaktur.rlbruttobox11.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If zeefaktur.vertragbeginnmonatcombo.SelectedItem = ("3ĳ") Then
                    zeefaktur.rlnettobox12.Visible = True
                    zeefaktur.rlnettobox12.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox12.Visible = True
                    zeefaktur.rlbruttobox12.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
            ElseIf zeefaktur.vertragrechnungslegungscombo.SelectedIndex = 3 Then
                If zeefaktur.rlcb01.Checked = True Then
                    zeefaktur.rlnettobox01.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox01.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb02.Checked = True Then
                    zeefaktur.rlnettobox02.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox02.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb03.Checked = True Then
                    zeefaktur.rlnettobox03.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox03.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb04.Checked = True Then
                    zeefaktur.rlnettobox04.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox04.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb05.Checked = True Then
                    zeefaktur.rlnettobox05.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox05.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb06.Checked = True Then
                    zeefaktur.rlnettobox06.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox06.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb07.Checked = True Then
                    zeefaktur.rlnettobox07.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox07.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb08.Checked = True Then
                    zeefaktur.rlnettobox08.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox08.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb09.Checked = True Then
                    zeefaktur.rlnettobox09.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox09.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb10.Checked = True Then
                    zeefaktur.rlnettobox10.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox10.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb11.Checked = True Then
                    zeefaktur.rlnettobox11.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox11.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
                If zeefaktur.rlcb12.Checked = True Then
                    zeefaktur.rlnettobox12.Text = FormatFixedLengthCode((n116 / n110), 5, 2)
                    zeefaktur.rlbruttobox12.Text = FormatFixedLengthCode((n117 / n110), 5, 2)
                End If
            Else
                If n118 = 1 Then
                    zeefaktur.rlnettobox01.Visible = True
                    zeefaktur.rlnettobox01.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox01.Visible = True
                    zeefaktur.rlbruttobox01.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 2 Then
                    zeefaktur.rlnettobox02.Visible = True
                    zeefaktur.rlnettobox02.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox02.Visible = True
                    zeefaktur.rlbruttobox02.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 3 Then
                    zeefaktur.rlnettobox03.Visible = True
                    zeefaktur.rlnettobox03.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox03.Visible = True
                    zeefaktur.rlbruttobox03.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 4 Then
                    zeefaktur.rlnettobox04.Visible = True
                    zeefaktur.rlnettobox04.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox04.Visible = True
                    zeefaktur.rlbruttobox04.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 5 Then
                    zeefaktur.rlnettobox05.Visible = True
                    zeefaktur.rlnettobox05.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox05.Visible = True
                    zeefaktur.rlbruttobox05.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 6 Then
                    zeefaktur.rlnettobox06.Visible = True
                    zeefaktur.rlnettobox06.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox06.Visible = True
                    zeefaktur.rlbruttobox06.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 7 Then
                    zeefaktur.rlnettobox07.Visible = True
                    zeefaktur.rlnettobox07.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox07.Visible = True
                    zeefaktur.rlbruttobox07.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 8 Then
                    zeefaktur.rlnettobox08.Visible = True
                    zeefaktur.rlnettobox08.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox08.Visible = True
                    zeefaktur.rlbruttobox08.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 9 Then
                    zeefaktur.rlnettobox09.Visible = True
                    zeefaktur.rlnettobox09.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox09.Visible = True
                    zeefaktur.rlbruttobox09.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 10 Then
                    zeefaktur.rlnettobox10.Visible = True
                    zeefaktur.rlnettobox10.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox10.Visible = True
                    zeefaktur.rlbruttobox10.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 11 Then
                    zeefaktur.rlnettobox11.Visible = True
                    zeefaktur.rlnettobox11.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox11.Visible = True
                    zeefaktur.rlbruttobox11.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
                If n118 = 12 Then
                    zeefaktur.rlnettobox12.Visible = True
                    zeefaktur.rlnettobox12.Text = FormatFixedLengthCode(n116, 5, 2)
                    zeefaktur.rlbruttobox12.Visible = True
                    zeefaktur.rlbruttobox12.Text = FormatFixedLengthCode(n117, 5, 2)
                End If
            End If
            If zeefaktur.rlcb01.Checked = False And zeefaktur.rlnettobox01.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox01.Visible = False
                zeefaktur.rlbruttobox01.Visible = False
            End If
            If zeefaktur.rlcb02.Checked = False And zeefaktur.rlnettobox02.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox02.Visible = False
                zeefaktur.rlbruttobox02.Visible = False
            End If
            If zeefaktur.rlcb03.Checked = False And zeefaktur.rlnettobox03.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox03.Visible = False
                zeefaktur.rlbruttobox03.Visible = False
            End If
            If zeefaktur.rlcb04.Checked = False And zeefaktur.rlnettobox04.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox04.Visible = False
                zeefaktur.rlbruttobox04.Visible = False
            End If
            If zeefaktur.rlcb05.Checked = False And zeefaktur.rlnettobox05.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox05.Visible = False
                zeefaktur.rlbruttobox05.Visible = False
            End If
            If zeefaktur.rlcb06.Checked = False And zeefaktur.rlnettobox06.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox06.Visible = False
                zeefaktur.rlbruttobox06.Visible = False
            End If
            If zeefaktur.rlcb07.Checked = False And zeefaktur.rlnettobox07.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox07.Visible = False
                zeefaktur.rlbruttobox07.Visible = False
            End If
            If zeefaktur.rlcb08.Checked = False And zeefaktur.rlnettobox08.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox08.Visible = False
                zeefaktur.rlbruttobox08.Visible = False
            End If
            If zeefaktur.rlcb09.Checked = False And zeefaktur.rlnettobox09.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox09.Visible = False
                zeefaktur.rlbruttobox09.Visible = False
            End If
            If zeefaktur.rlcb10.Checked = False And zeefaktur.rlnettobox10.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox10.Visible = False
                zeefaktur.rlbruttobox10.Visible = False
            End If
            If zeefaktur.rlcb11.Checked = False And zeefaktur.rlnettobox11.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox11.Visible = False
                zeefaktur.rlbruttobox11.Visible = False
            End If
            If zeefaktur.rlcb12.Checked = False And zeefaktur.rlnettobox12.Text = ("4įȲ̱") Then
                zeefaktur.rlnettobox12.Visible = False
                zeefaktur.rlbruttobox12.Visible = False
            End If
            cn03.Close()
        Catch ex As Exception
        End Try
    End Sub

End Module
