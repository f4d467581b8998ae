Partial Module FormDataLoader

    Public Sub RecalculateQuantity()

        Dim lzusatzinfo As String = StringDecoder.Decode("")

        My.Forms.zeefaktur.agvanzahltb.Text = CInt(My.Forms.zeefaktur.agvparametertb1.Text) * CInt(My.Forms.zeefaktur.agvparametertb2.Text)

        If CInt(My.Forms.zeefaktur.agvparametertb1.Text) = 1 Then
            lzusatzinfo = StringDecoder.Decode("") & My.Forms.zeefaktur.agvparametertb2.Text & StringDecoder.Decode("#ůɬ")
        Else
            lzusatzinfo = My.Forms.zeefaktur.agvparametertb1.Text & StringDecoder.Decode("") & My.Forms.zeefaktur.agvparametertb2.Text & StringDecoder.Decode("#ůɬ")
        End If

        My.Forms.zeefaktur.agvbeschreibungtb.Text = lzusatzinfo

        CalculateInvoice()

    End Sub

    Public Sub CheckRunMonths()

        Dim liter, ln As Long
        Dim lmonat, i As Integer

        ln = CInt(My.Forms.zeefaktur.agvbeginnmonatcombo.SelectedItem)
        liter = My.Forms.zeefaktur.agvlaufzeitdauercombo.SelectedIndex
        lmonat = ln

        My.Forms.zeefaktur.agvrlcb01.Checked = False
        My.Forms.zeefaktur.agvrlcb02.Checked = False
        My.Forms.zeefaktur.agvrlcb03.Checked = False
        My.Forms.zeefaktur.agvrlcb04.Checked = False
        My.Forms.zeefaktur.agvrlcb05.Checked = False
        My.Forms.zeefaktur.agvrlcb06.Checked = False
        My.Forms.zeefaktur.agvrlcb07.Checked = False
        My.Forms.zeefaktur.agvrlcb08.Checked = False
        My.Forms.zeefaktur.agvrlcb09.Checked = False
        My.Forms.zeefaktur.agvrlcb10.Checked = False
        My.Forms.zeefaktur.agvrlcb11.Checked = False
        My.Forms.zeefaktur.agvrlcb12.Checked = False

        Do While lmonat <= ln + liter

            i = lmonat

            If i > 12 Then
                i = i - 12
            End If

            If i = 1 Then     'Januar
                My.Forms.zeefaktur.agvrlcb01.Checked = True
            End If

            If i = 2 Then     'Februar
                My.Forms.zeefaktur.agvrlcb02.Checked = True
            End If

            If i = 3 Then     'Maerz
                My.Forms.zeefaktur.agvrlcb03.Checked = True
            End If

            If i = 4 Then     'April
                My.Forms.zeefaktur.agvrlcb04.Checked = True
            End If

            If i = 5 Then     'Mai
                My.Forms.zeefaktur.agvrlcb05.Checked = True
            End If

            If i = 6 Then     'Juni
                My.Forms.zeefaktur.agvrlcb06.Checked = True
            End If

            If i = 7 Then     'Juli
                My.Forms.zeefaktur.agvrlcb07.Checked = True
            End If

            If i = 8 Then     'August
                My.Forms.zeefaktur.agvrlcb08.Checked = True
            End If

            If i = 9 Then     'September
                My.Forms.zeefaktur.agvrlcb09.Checked = True
            End If

            If i = 10 Then     'Oktober
                My.Forms.zeefaktur.agvrlcb10.Checked = True
            End If

            If i = 11 Then     'November
                My.Forms.zeefaktur.agvrlcb11.Checked = True
            End If

            If i = 12 Then     'Dezember
                My.Forms.zeefaktur.agvrlcb12.Checked = True
            End If

            lmonat = lmonat + 1

        Loop

    End Sub

    Public Function QueryStringById(ByVal liid As Long) As String

        Dim ls, lkommand As String
        Dim ldbsverbindung As SqlClient.SqlConnection
        Dim ldbsbuilder As SqlClient.SqlConnectionStringBuilder
        Dim lsqlcommand As SqlClient.SqlCommand

        ls = StringDecoder.Decode("")

        Try

            ldbsverbindung = New SqlClient.SqlConnection
            ldbsbuilder = New SqlClient.SqlConnectionStringBuilder
            ldbsbuilder.DataSource = My.Forms.zeefaktur.DatabaseServer
            ldbsbuilder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            ldbsbuilder.IntegratedSecurity = False
            ldbsbuilder.UserID = My.Forms.zeefaktur.DatabaseUser
            ldbsbuilder.Password = My.Forms.zeefaktur.DatabasePassword
            ldbsverbindung.ConnectionString = ldbsbuilder.ConnectionString
            ldbsverbindung.Open()

            lkommand = StringDecoder.Decode("") & CStr(liid.ToString) & StringDecoder.Decode("&")

            lsqlcommand = New SqlClient.SqlCommand(lkommand, ldbsverbindung)
            ls = CStr(lsqlcommand.ExecuteScalar)
            ldbsverbindung.Close()

        Catch ex As Exception

            ReportError(ex)

        End Try

        Return ls

    End Function

    Public Sub CheckRegistryFlag()

        Dim ltast As Microsoft.Win32.RegistryKey
        Dim ls As String

        Try
            ltast = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringDecoder.Decode(""))

            ls = ltast.GetValue(StringDecoder.Decode("")).ToString

            If ls = StringDecoder.Decode("uűɱ") Then
                My.Forms.zeefaktur.name_autostart = 1
            Else
                My.Forms.zeefaktur.name_autostart = 0
            End If
        Catch ex As Exception
            My.Forms.zeefaktur.name_autostart = 0
        End Try

    End Sub

    Public Function GetPeriodTotal(ByVal mydatevon As Date, ByVal mydatebis As Date) As Decimal

        Dim lerg As Decimal
        Dim lnutzerid As Long
        Dim ldbsverbindung As SqlClient.SqlConnection
        Dim ldbsbuilder As SqlClient.SqlConnectionStringBuilder
        Dim lsqlcommand As SqlClient.SqlCommand
        Dim lkommand As String

        Try
            ldbsverbindung = New SqlClient.SqlConnection
            ldbsbuilder = New SqlClient.SqlConnectionStringBuilder

            lkommand = StringDecoder.Decode("")

            ldbsbuilder.DataSource = My.Forms.zeefaktur.DatabaseServer
            ldbsbuilder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            ldbsbuilder.IntegratedSecurity = False
            ldbsbuilder.UserID = My.Forms.zeefaktur.DatabaseUser
            ldbsbuilder.Password = My.Forms.zeefaktur.DatabasePassword
            ldbsverbindung.ConnectionString = ldbsbuilder.ConnectionString
            ldbsverbindung.Open()

            lsqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), ldbsverbindung)
            lnutzerid = CLng(lsqlcommand.ExecuteScalar)

            lkommand = StringDecoder.Decode("")

            If My.Forms.zeefaktur.diagazm01cb.Checked = True And My.Forms.zeefaktur.diagazm02cb.Checked = True Then
                lkommand = StringDecoder.Decode("")
            End If

            If My.Forms.zeefaktur.diagazm01cb.Checked = True And My.Forms.zeefaktur.diagazm02cb.Checked = False Then
                lkommand = StringDecoder.Decode("")
            End If

            If My.Forms.zeefaktur.diagazm02cb.Checked = True And My.Forms.zeefaktur.diagazm01cb.Checked = False Then
                lkommand = StringDecoder.Decode("")
            End If

            If My.Forms.zeefaktur.diagazm01cb.Checked = False And My.Forms.zeefaktur.diagazm02cb.Checked = False Then
                lkommand = StringDecoder.Decode("")
            End If

            lsqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("") & lnutzerid.ToString & StringDecoder.Decode("%Ņɍ͆С") & lkommand & StringDecoder.Decode("") & mydatevon.ToString.Substring(0, 10) & StringDecoder.Decode("") & mydatebis.AddDays(1).ToString.Substring(0, 10) & StringDecoder.Decode("&"), ldbsverbindung)

            If IsDBNull(lsqlcommand.ExecuteScalar) Then
                lerg = 0
            Else
                lerg = CDec(lsqlcommand.ExecuteScalar)
            End If

            ldbsverbindung.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        Return lerg

    End Function

    Public Sub DrawLabelPreview()

        My.Forms.zeefaktur.druvo_etiketten_bgpb.Image = My.Resources.druvo_etiketten

        Dim g As Graphics = Graphics.FromImage(My.Forms.zeefaktur.druvo_etiketten_bgpb.Image)
        Dim liarial10fett As New System.Drawing.Font(StringDecoder.Decode(""), 10, FontStyle.Bold)
        Dim liarial10normal As New System.Drawing.Font(StringDecoder.Decode(""), 10, FontStyle.Regular)

        g.DrawString(StringDecoder.Decode("`"), liarial10fett, Brushes.Green, 55, 7)
        g.DrawString(StringDecoder.Decode("c"), liarial10fett, Brushes.Green, 9, 54)
        g.DrawString(StringDecoder.Decode("b"), liarial10fett, Brushes.Green, 55, 61)
        g.DrawString(StringDecoder.Decode("e"), liarial10fett, Brushes.Green, 38, 123)
        g.DrawString(StringDecoder.Decode("d"), liarial10fett, Brushes.Green, 389, 120)
        g.DrawString(StringDecoder.Decode("g"), liarial10fett, Brushes.Green, 190, 251)

        If My.Forms.zeefaktur.druvo_etiketten_liniecb.Checked = True Then
            g.DrawLine(Pens.Black, 61, 100, 350, 100)
        End If

        If My.Forms.zeefaktur.druvo_etiketten_absendercb.Checked = True Then
            g.DrawString(StringDecoder.Decode(""), liarial10fett, Brushes.Black, 59, 78)
            g.DrawString(StringDecoder.Decode(""), liarial10fett, Brushes.Black, 59, 88)
        End If

        My.Forms.zeefaktur.druvo_etiketten_bgpb.Refresh()

    End Sub

    Public Sub LoadLabelSettings()

        Dim ldbscommand As SqlClient.SqlCommand
        Dim ldbsbuilder As SqlClient.SqlConnectionStringBuilder
        Dim ldbsezd As SqlClient.SqlDataReader
        Dim ldbsverbindung As SqlClient.SqlConnection

        Try
            ldbsverbindung = New SqlClient.SqlConnection
            ldbsbuilder = New SqlClient.SqlConnectionStringBuilder
            ldbsbuilder.DataSource = My.Forms.zeefaktur.DatabaseServer
            ldbsbuilder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            ldbsbuilder.IntegratedSecurity = False
            ldbsbuilder.UserID = My.Forms.zeefaktur.DatabaseUser
            ldbsbuilder.Password = My.Forms.zeefaktur.DatabasePassword
            ldbsverbindung.ConnectionString = ldbsbuilder.ConnectionString
            ldbsverbindung.Open()

            ldbscommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), ldbsverbindung)
            ldbsezd = ldbscommand.ExecuteReader()

            While ldbsezd.Read()

                My.Forms.zeefaktur.druvo_etiketten_tba.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fİ")).ToString)
                My.Forms.zeefaktur.druvo_etiketten_tbb.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĳ")).ToString)
                My.Forms.zeefaktur.druvo_etiketten_tbc.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĲ")).ToString)
                My.Forms.zeefaktur.druvo_etiketten_tbd.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĵ")).ToString)
                My.Forms.zeefaktur.druvo_etiketten_tbe.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĴ")).ToString)
                My.Forms.zeefaktur.druvo_etiketten_tbf.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fķ")).ToString)

                If ldbsezd.Item(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.druvo_etiketten_absendercb.Checked = True
                Else
                    My.Forms.zeefaktur.druvo_etiketten_absendercb.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.druvo_etiketten_liniecb.Checked = True
                Else
                    My.Forms.zeefaktur.druvo_etiketten_liniecb.Checked = False
                End If

            End While

            ldbsezd.Close()

            ldbsverbindung.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        DrawLabelPreview()
        My.Forms.zeefaktur.druvo_etiketten_speicherbutton.Visible = False

    End Sub

    Public Sub DrawRowBars()

        Dim lx1, lys As Long
        Dim lbilddaten1, lbilddaten2 As Bitmap
        Dim lzoomfaktor As Decimal
        Dim lzeichner1, lzeichner2 As Graphics
        Dim lpinsel As SolidBrush

        lys = 160
        lx1 = 296

        lzoomfaktor = lys / lx1

        lbilddaten1 = New Bitmap(113, 160)
        lbilddaten2 = New Bitmap(113, 160)

        lzeichner1 = Graphics.FromImage(lbilddaten1)
        lzeichner2 = Graphics.FromImage(lbilddaten2)

        lpinsel = New SolidBrush(Color.Green)

        If My.Forms.zeefaktur.dvagkcb1.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(26 * lzoomfaktor), CInt(CDec(My.Forms.zeefaktur.dvagktb1.Text) * lzoomfaktor), CInt(60 * lzoomfaktor), CInt(20 * lzoomfaktor))
        End If
        If My.Forms.zeefaktur.dvagkcb2.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(26 * lzoomfaktor), CInt(CDec(My.Forms.zeefaktur.dvagktb2.Text) * lzoomfaktor), CInt(40 * lzoomfaktor), CInt(5 * lzoomfaktor))
        End If
        If My.Forms.zeefaktur.dvagkcb3.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(26 * lzoomfaktor), CInt(CDec(My.Forms.zeefaktur.dvagktb3.Text) * lzoomfaktor), CInt(165 * lzoomfaktor), CInt(10 * lzoomfaktor))
        End If
        If My.Forms.zeefaktur.dvagkcb4.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(134 * lzoomfaktor), CInt(CDec(My.Forms.zeefaktur.dvagktb4.Text) * lzoomfaktor), CInt(57 * lzoomfaktor), CInt(2 * lzoomfaktor))
        End If
        If My.Forms.zeefaktur.dvagkcb5.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(134 * lzoomfaktor), CInt(CDec(My.Forms.zeefaktur.dvagktb5.Text) * lzoomfaktor), CInt(57 * lzoomfaktor), CInt(2 * lzoomfaktor))
        End If
        If My.Forms.zeefaktur.dvagkcb6.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(134 * lzoomfaktor), CInt(CDec(My.Forms.zeefaktur.dvagktb6.Text) * lzoomfaktor), CInt(57 * lzoomfaktor), CInt(2 * lzoomfaktor))
        End If

        lzeichner1.FillRectangle(lpinsel, CInt(26 * lzoomfaktor), CInt(CDec(My.Forms.zeefaktur.dvagktb7.Text) * lzoomfaktor), CInt(165 * lzoomfaktor), CInt((lx1 - CDec(My.Forms.zeefaktur.dvagktb7.Text) - CDec(My.Forms.zeefaktur.dvagktb8.Text)) * lzoomfaktor))

        If My.Forms.zeefaktur.dvagkcb9.Checked = True Then
            lzeichner2.FillRectangle(lpinsel, CInt(134 * lzoomfaktor), CInt(CDec(My.Forms.zeefaktur.dvagktb9.Text) * lzoomfaktor), CInt(57 * lzoomfaktor), CInt(2 * lzoomfaktor))
        End If
        If My.Forms.zeefaktur.dvagkcb10.Checked = True Then
            lzeichner2.FillRectangle(lpinsel, CInt(134 * lzoomfaktor), CInt(CDec(My.Forms.zeefaktur.dvagktb10.Text) * lzoomfaktor), CInt(57 * lzoomfaktor), CInt(2 * lzoomfaktor))
        End If

        lzeichner2.FillRectangle(lpinsel, CInt(26 * lzoomfaktor), CInt(CDec(My.Forms.zeefaktur.dvagktb11.Text) * lzoomfaktor), CInt(165 * lzoomfaktor), CInt((lx1 - CDec(My.Forms.zeefaktur.dvagktb11.Text) - CDec(My.Forms.zeefaktur.dvagktb12.Text)) * lzoomfaktor))

        My.Forms.zeefaktur.dvagks1pb.Image = lbilddaten1
        My.Forms.zeefaktur.dvagks2pb.Image = lbilddaten2

        My.Forms.zeefaktur.dvagks1pb.Refresh()
        My.Forms.zeefaktur.dvagks2pb.Refresh()

    End Sub

    Public Sub LoadRowSettings()

        Dim ldbscommand As SqlClient.SqlCommand
        Dim ldbsbuilder As SqlClient.SqlConnectionStringBuilder
        Dim ldbsezd As SqlClient.SqlDataReader
        Dim ldbsverbindung As SqlClient.SqlConnection

        Try
            ldbsverbindung = New SqlClient.SqlConnection
            ldbsbuilder = New SqlClient.SqlConnectionStringBuilder
            ldbsbuilder.DataSource = My.Forms.zeefaktur.DatabaseServer
            ldbsbuilder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            ldbsbuilder.IntegratedSecurity = False
            ldbsbuilder.UserID = My.Forms.zeefaktur.DatabaseUser
            ldbsbuilder.Password = My.Forms.zeefaktur.DatabasePassword
            ldbsverbindung.ConnectionString = ldbsbuilder.ConnectionString
            ldbsverbindung.Open()

            ldbscommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), ldbsverbindung)
            ldbsezd = ldbscommand.ExecuteReader()

            While ldbsezd.Read()

                My.Forms.zeefaktur.dvagktb1.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fİ")).ToString)
                My.Forms.zeefaktur.dvagktb2.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĳ")).ToString)
                My.Forms.zeefaktur.dvagktb3.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĲ")).ToString)
                My.Forms.zeefaktur.dvagktb4.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĵ")).ToString)
                My.Forms.zeefaktur.dvagktb5.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĴ")).ToString)
                My.Forms.zeefaktur.dvagktb6.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fķ")).ToString)
                My.Forms.zeefaktur.dvagktb7.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĶ")).ToString)
                My.Forms.zeefaktur.dvagktb8.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĹ")).ToString)
                My.Forms.zeefaktur.dvagktb9.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĸ")).ToString)
                My.Forms.zeefaktur.dvagktb10.Text = CStr(ldbsezd.Item(StringDecoder.Decode("gĳȱ")).ToString)
                My.Forms.zeefaktur.dvagktb11.Text = CStr(ldbsezd.Item(StringDecoder.Decode("gĳȰ")).ToString)
                My.Forms.zeefaktur.dvagktb12.Text = CStr(ldbsezd.Item(StringDecoder.Decode("gĳȳ")).ToString)

                If ldbsezd.Item(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.dvagkcb1.Checked = True
                Else
                    My.Forms.zeefaktur.dvagkcb1.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.dvagkcb2.Checked = True
                Else
                    My.Forms.zeefaktur.dvagkcb2.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`Ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.dvagkcb3.Checked = True
                Else
                    My.Forms.zeefaktur.dvagkcb3.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.dvagkcb4.Checked = True
                Else
                    My.Forms.zeefaktur.dvagkcb4.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.dvagkcb5.Checked = True
                Else
                    My.Forms.zeefaktur.dvagkcb5.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.dvagkcb6.Checked = True
                Else
                    My.Forms.zeefaktur.dvagkcb6.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`Ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.dvagkcb9.Checked = True
                Else
                    My.Forms.zeefaktur.dvagkcb9.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`Ĺ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.dvagkcb10.Checked = True
                Else
                    My.Forms.zeefaktur.dvagkcb10.Checked = False
                End If

            End While

            ldbsezd.Close()
            ldbsverbindung.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        DrawRowBars()
        My.Forms.zeefaktur.dvagkspeichernbutton.Visible = False

    End Sub

End Module
