Imports System.Data.SqlClient
Imports App.Resources

Partial Module FormDataLoader

    Public Sub LoadInvoice2(ByVal id As Long)
        My.Forms.zeefaktur.EventsEnabled = False
        Try

            Dim sqlCon As New SqlConnection
            Dim sqlConString As New SqlConnectionStringBuilder
            Dim sqlCom As SqlCommand
            Dim str, str0, str1, str2 As String
            str = ""
            str0 = ""
            str1 = ""
            Dim myreader As SqlDataReader
            Dim agvn As Integer
            Dim imageasnd As Byte()

            sqlConString.DataSource = My.Forms.zeefaktur.DatabaseServer
            sqlConString.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            sqlConString.IntegratedSecurity = False
            sqlConString.UserID = My.Forms.zeefaktur.DatabaseUser
            sqlConString.Password = My.Forms.zeefaktur.DatabasePassword
            sqlCon.ConnectionString = sqlConString.ConnectionString
            sqlCon.Open()

            str = My.Resources.Language.eClxrX + id.ToString

            sqlCom = New SqlCommand(str, sqlCon)
            myreader = sqlCom.ExecuteReader()


            While myreader.Read()

                My.Forms.zeefaktur.agvkundennummerlab.Text = myreader(My.Resources.Language.eCmHxrsI)
                My.Forms.zeefaktur.agvnamelab.Text = myreader(My.Resources.Language.eCKDxdj)
                My.Forms.zeefaktur.agvvornamelab.Text = myreader(My.Resources.Language.eCXwdnmHd)
                My.Forms.zeefaktur.agvanschriftlab.Text = myreader(My.Resources.Language.eCrxdt)
                My.Forms.zeefaktur.agvortlab.Text = myreader(My.Resources.Language.eCGxr) + "," + myreader(My.Resources.Language.eCCkrtdmKsb) + "!" + myreader(My.Resources.Language.eCDldtiidK)
                My.Forms.zeefaktur.agvdatumpicker.Value = myreader(My.Resources.Language.elxeNXb_)
                My.Forms.zeefaktur.agvbemerkungentb.Text = myreader(My.Resources.Language.eBbrxseXmcI)
                My.Forms.zeefaktur.agvtexttb.Text = myreader(My.Resources.Language.exexxnB)

            End While

            myreader.Close()

            str = My.Resources.Language.eClxrs

            str = str + My.Resources.Language.eCH

            str = str + My.Resources.Language.eCH

            str = str + My.Resources.Language.eCGt

            str = str + My.Resources.Language.eCukyddrsrI

            str = str + My.Resources.Language.eCusxr

            str = str + My.Resources.Language.elxxcX

            str = str + My.Resources.Language.eCH
            str = str + (My.Resources.Language.eC + My.Forms.zeefaktur.agvgrid.SelectedCells(0).Value)

            sqlCom = New SqlCommand(str, sqlCon)
            myreader = sqlCom.ExecuteReader()

            While myreader.Read()


                My.Forms.zeefaktur.agvartikelgruppecombo.SelectedItem = myreader(My.Resources.Language.eBDHxIxMnsrI)
                My.Forms.zeefaktur.agvartikelcombo.SelectedItem = myreader(My.Resources.Language.esI)
                My.Forms.zeefaktur.agvnametb.Text = myreader(My.Resources.Language.exbcrI)
                My.Forms.zeefaktur.agvbeschreibungtb.Text = myreader(My.Resources.Language.eCMnx)

                My.Forms.zeefaktur.agvlaufzeitgruppecombo.SelectedItem = myreader(My.Resources.Language.elenKxMnsrI)
                agvn = myreader(My.Resources.Language.eKxNmxd)

                My.Forms.zeefaktur.agvbeginnmonatcombo.SelectedIndex = agvn - 1

                My.Forms.zeefaktur.agvbeginnjahrcombo.SelectedItem = CStr(myreader(My.Resources.Language.elcBnkyr))

                agvn = myreader(My.Resources.Language.elcBnkyd) - agvn + 1
                If agvn < 1 Then agvn = agvn + 12
                My.Forms.zeefaktur.agvlaufzeitdauercombo.SelectedIndex = agvn - 1


                If myreader(My.Resources.Language.epxcB) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb01.Checked = True Else My.Forms.zeefaktur.agvrlcb01.Checked = False
                If myreader(My.Resources.Language.epxcd) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb02.Checked = True Else My.Forms.zeefaktur.agvrlcb02.Checked = False
                If myreader(My.Resources.Language.epxce) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb03.Checked = True Else My.Forms.zeefaktur.agvrlcb03.Checked = False
                If myreader(My.Resources.Language.epxcf) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb04.Checked = True Else My.Forms.zeefaktur.agvrlcb04.Checked = False
                If myreader(My.Resources.Language.epxcG) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb05.Checked = True Else My.Forms.zeefaktur.agvrlcb05.Checked = False
                If myreader(My.Resources.Language.epxcH) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb06.Checked = True Else My.Forms.zeefaktur.agvrlcb06.Checked = False
                If myreader(My.Resources.Language.epxcS) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb07.Checked = True Else My.Forms.zeefaktur.agvrlcb07.Checked = False
                If myreader(My.Resources.Language.epxcT) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb08.Checked = True Else My.Forms.zeefaktur.agvrlcb08.Checked = False
                If myreader(My.Resources.Language.epxd) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb09.Checked = True Else My.Forms.zeefaktur.agvrlcb09.Checked = False
                If myreader(My.Resources.Language.epxdd) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb10.Checked = True Else My.Forms.zeefaktur.agvrlcb10.Checked = False
                If myreader(My.Resources.Language.epxde) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb11.Checked = True Else My.Forms.zeefaktur.agvrlcb11.Checked = False
                If myreader(My.Resources.Language.epxdf) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrlcb12.Checked = True Else My.Forms.zeefaktur.agvrlcb12.Checked = False

                My.Forms.zeefaktur.agvmwstlab.Text = myreader(My.Resources.Language.eiBmx).ToString + My.Resources.Language.egIb

                My.Forms.zeefaktur.agvanzahltb.Text = myreader(My.Resources.Language.eCGh).ToString
                My.Forms.zeefaktur.agvpreistb.Text = myreader(My.Resources.Language.eCur).ToString
                My.Forms.zeefaktur.agvmrabatttb.Text = FormatFixedLengthCode(myreader(My.Resources.Language.egBCk).ToString, 5, 2)
                My.Forms.zeefaktur.agvarabatttb.Text = FormatFixedLengthCode(myreader(My.Resources.Language.exK).ToString, 5, 2)
                My.Forms.zeefaktur.agvsrabatttb.Text = FormatFixedLengthCode(myreader(My.Resources.Language.eSRbX).ToString, 5, 2)

                My.Forms.zeefaktur.agvversandtb.Text = FormatFixedLengthCode(myreader(My.Resources.Language.eCscdKxb).ToString, 5, 2)


                If IsDBNull(myreader(My.Resources.Language.esFReq)) = False Then

                    Try

                        imageasnd = myreader(My.Resources.Language.esFReq)
                        My.Forms.zeefaktur.agvartikelpb.Image = BytesToImage(imageasnd)

                    Catch ex As Exception
                        My.Forms.zeefaktur.agvartikelpb.Image = Resources2.keinbild

                    End Try

                Else

                    My.Forms.zeefaktur.agvartikelpb.Image = Resources2.keinbild

                End If

                My.Forms.zeefaktur.agvrechnungslegungscombo.SelectedIndex = myreader(My.Resources.Language.ecEwtkH) - 1

                If IsDBNull(myreader(My.Resources.Language.eCtxwi_)) = False Then My.Forms.zeefaktur.agvparametertb1.Text = myreader(My.Resources.Language.eKxWK) 'Wert Parameter1
                If IsDBNull(myreader(My.Resources.Language.esemcc)) = False Then My.Forms.zeefaktur.agvparametertb2.Text = myreader(My.Resources.Language.edG) 'Wert Parameter2


                If myreader(My.Resources.Language.ePxkqcm) = My.Resources.Language.eCYDpKW Then
                    My.Forms.zeefaktur.agvlsradio.Checked = True
                    If myreader(My.Resources.Language.exkBH) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvrgbeilscb.Checked = True Else My.Forms.zeefaktur.agvrgbeilscb.Checked = False
                Else
                    My.Forms.zeefaktur.agvrgradio.Checked = True
                End If

                If myreader(My.Resources.Language.exkLwtkks) = My.Resources.Language.eCYDpKW Then My.Forms.zeefaktur.agvgekuendigtcb.Checked = True Else My.Forms.zeefaktur.agvgekuendigtcb.Checked = False

                If myreader(My.Resources.Language.exkeXpY) = My.Resources.Language.eCYDpKW Then
                    My.Forms.zeefaktur.agvnettolab1.Text = ""
                    My.Forms.zeefaktur.agvnettolab2.Text = ""
                    My.Forms.zeefaktur.agvnettolab3.Text = ""
                    My.Forms.zeefaktur.agvnettolab4.Text = ""

                Else
                    My.Forms.zeefaktur.agvnettolab1.Text = ""
                    My.Forms.zeefaktur.agvnettolab2.Text = ""
                    My.Forms.zeefaktur.agvnettolab3.Text = ""
                    My.Forms.zeefaktur.agvnettolab4.Text = ""

                End If

                If My.Forms.zeefaktur.ProgramMode = 1 Then

                    Select Case myreader(My.Resources.Language.ecme) 'Kuendigung
                        Case My.Resources.Language.eCmKWO, My.Resources.Language.eCmKWP

                            My.Forms.zeefaktur.agvparameterlab1.Visible = True
                            My.Forms.zeefaktur.agvparameterlab2.Visible = True
                            My.Forms.zeefaktur.agvparameterlab3.Visible = True
                            My.Forms.zeefaktur.agvparameterpb.Visible = True
                            My.Forms.zeefaktur.agvparametertb1.Visible = True
                            My.Forms.zeefaktur.agvparametertb2.Visible = True
                        Case Else

                            My.Forms.zeefaktur.agvparameterlab1.Visible = False
                            My.Forms.zeefaktur.agvparameterlab2.Visible = False
                            My.Forms.zeefaktur.agvparameterlab3.Visible = False
                            My.Forms.zeefaktur.agvparameterpb.Visible = False
                            My.Forms.zeefaktur.agvparametertb1.Visible = False
                            My.Forms.zeefaktur.agvparametertb2.Visible = False

                    End Select
                Else

                    My.Forms.zeefaktur.agvparameterlab1.Visible = False
                    My.Forms.zeefaktur.agvparameterlab2.Visible = False
                    My.Forms.zeefaktur.agvparameterlab3.Visible = False
                    My.Forms.zeefaktur.agvparameterpb.Visible = False
                    My.Forms.zeefaktur.agvparametertb1.Visible = False
                    My.Forms.zeefaktur.agvparametertb2.Visible = False

                End If

                If CInt(myreader(My.Resources.Language.euKCxmkI)) = 0 Then
                    My.Forms.zeefaktur.agvskontocb.Checked = False
                    My.Forms.zeefaktur.agvskontolab.Visible = False
                    My.Forms.zeefaktur.agvskontotb.Visible = False
                    My.Forms.zeefaktur.agvskontotb.Text = My.Resources.Language.eCIBwfCgM
                Else
                    My.Forms.zeefaktur.agvskontocb.Checked = True
                    My.Forms.zeefaktur.agvskontolab.Visible = True
                    My.Forms.zeefaktur.agvskontotb.Visible = True
                    My.Forms.zeefaktur.agvskontotb.Text = myreader(My.Resources.Language.evmkdd)
                End If


                If myreader(My.Resources.Language.exkW) = My.Resources.Language.eCYDpKW Then
                    My.Forms.zeefaktur.agvlieferscheincb.Checked = True
                Else
                    My.Forms.zeefaktur.agvlieferscheincb.Checked = False
                End If

            End While

            myreader.Close()
            sqlCon.Close()

            CalculateInvoice()

        Catch ex As Exception
            ReportError(ex)
        End Try

        My.Forms.zeefaktur.EventsEnabled = True

    End Sub



End Module
