Imports System.Data.SqlClient
Imports System.Math
Partial Module FormDataLoader
    Public Sub LoadInvoice(invoiceId As Long)
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder

            Dim lineCount As Long = 0

            Dim openAmount As Decimal = 0
            Dim discountValue As Decimal = 0

            Dim discountDays As Long = 0

            builder.DataSource = My.Forms.zeefaktur.DatabaseServer
            builder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.zeefaktur.DatabaseUser
            builder.Password = My.Forms.zeefaktur.DatabasePassword

            connection.ConnectionString = builder.ConnectionString

            connection.Open()

            Dim sql As String

            sql = StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql = sql & StringDecoder.Decode("|ĝȈ̖Еշؤܰ࠷ऻ਼ତాനห༣ၬᄂሄጇᐍᔕᙦᜏ" & ChrW(&H180B) & "ᤊᨌ᭡ᰫᵊṐὙ⁙⅕√⍶⑶┗♄❐⡗⥛⩜⭄ⱞⵈ⹋⽃。ㅙ㉍㍌㑅㕗㙀㝄㡁㥍㩅㭄㱒㴢㹵㽨䁲䅿䉿䍷䐶䕾䙲䜵䡃䥛䩗䭃䱕䴯乼佨偯兣剤卼呦啠噣坫堪奪婦嬼") & invoiceId

            Dim cmd As New SqlCommand(sql, connection)
            Dim reader As SqlDataReader
            reader = cmd.ExecuteReader

            While reader.Read

                Dim remarks As String = reader(StringDecoder.Decode(""))

                For i As Long = 0 To remarks.Length - 1
                    If Asc(remarks.Substring(CInt(i), 1)) = Asc(Environment.NewLine) Then
                        lineCount = lineCount + 1
                    End If
                Next i

                If lineCount < 5 Then
                    My.Forms.zeefaktur.rwnbembox.ScrollBars = ScrollBars.None
                Else
                    My.Forms.zeefaktur.rwnbembox.ScrollBars = ScrollBars.Vertical
                End If

                sql = reader(StringDecoder.Decode(""))
                While sql.Length < 5
                    sql = StringDecoder.Decode("1") & sql
                End While

                Dim prefix As String = reader(StringDecoder.Decode("hūɭͣѵ"))
                If prefix.Length = 1 Then
                    prefix = StringDecoder.Decode("1") & prefix
                End If

                Dim invoiceDate As Date = reader(StringDecoder.Decode(""))

                My.Forms.zeefaktur.rwnrgnrlab.Text = StringDecoder.Decode("Pņ") & CStr(reader(StringDecoder.Decode("nŢɪͳ"))) & prefix & sql & StringDecoder.Decode("*ĥɲͬѯԡ") & CStr(invoiceDate).Substring(0, 10)
                My.Forms.zeefaktur.rwnzahlungsziellab.Text = StringDecoder.Decode("") & CStr(reader(StringDecoder.Decode(""))).Substring(0, 10)

                My.Forms.zeefaktur.rwnnamelab.Text = reader(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.zeefaktur.rwnvornamelab.Text = reader(StringDecoder.Decode(""))
                If My.Forms.zeefaktur.rwnvornamelab.Text = StringDecoder.Decode("") Then
                    My.Forms.zeefaktur.rwnvornamelab.Text = My.Forms.zeefaktur.rwnnamelab.Text
                    My.Forms.zeefaktur.rwnnamelab.Text = StringDecoder.Decode("")
                    My.Forms.zeefaktur.rwnnamelab.Cursor = Cursors.Default
                Else
                    My.Forms.zeefaktur.rwnnamelab.Cursor = Cursors.Hand
                End If
                My.Forms.zeefaktur.rwnanschriftlab.Text = reader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.rwnortlab.Text = reader(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + reader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + reader(StringDecoder.Decode("lŰɵ"))
                My.Forms.zeefaktur.rwntellab.Text = reader(StringDecoder.Decode("pŦɮ̰")) + StringDecoder.Decode("-") + reader(StringDecoder.Decode("pŦɮ̳")) + StringDecoder.Decode("-") + reader(StringDecoder.Decode("pŦɮ̲"))
                While My.Forms.zeefaktur.rwntellab.Text.EndsWith(StringDecoder.Decode("-"))
                    My.Forms.zeefaktur.rwntellab.Text = My.Forms.zeefaktur.rwntellab.Text.Substring(0, My.Forms.zeefaktur.rwntellab.Text.Length - 1)
                End While
                If My.Forms.zeefaktur.rwntellab.Text = StringDecoder.Decode("") Then
                    My.Forms.zeefaktur.rwntellab.Visible = False
                Else
                    My.Forms.zeefaktur.rwntellab.Visible = True
                End If

                My.Forms.zeefaktur.rwnemaillab.Text = reader(StringDecoder.Decode("`ũɢͫѭ"))
                If My.Forms.zeefaktur.rwnemaillab.Text = StringDecoder.Decode("") Then
                    My.Forms.zeefaktur.rwnemaillab.Visible = False
                Else
                    My.Forms.zeefaktur.rwnemaillab.Visible = True
                End If
                If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.rwngesperrtbox.Checked = True
                Else
                    My.Forms.zeefaktur.rwngesperrtbox.Checked = False
                End If
                discountValue = reader(StringDecoder.Decode(""))
                If discountValue = 0 Then
                    My.Forms.zeefaktur.rwnskontolab.Visible = False
                    My.Forms.zeefaktur.rwnskontowirksamcb.Visible = False
                    My.Forms.zeefaktur.rwnskontopicbox.Visible = False
                Else
                    My.Forms.zeefaktur.rwnskontolab.Visible = True
                    My.Forms.zeefaktur.rwnskontowirksamcb.Visible = True
                    discountDays = reader(StringDecoder.Decode(""))
                    My.Forms.zeefaktur.rwnskontolab.Text = FormatFixedLengthCode(discountValue, 2, 2) & StringDecoder.Decode("") & CStr(invoiceDate.AddDays(discountDays)).Substring(0, 10)
                    If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        My.Forms.zeefaktur.rwnskontowirksamcb.Checked = True
                        If invoiceDate.AddDays(discountDays).Date < Date.Now.Date And IsDBNull(reader(StringDecoder.Decode(""))) Then
                            My.Forms.zeefaktur.rwnskontopicbox.Visible = True
                        Else
                            My.Forms.zeefaktur.rwnskontopicbox.Visible = False
                        End If
                    Else
                        My.Forms.zeefaktur.rwnskontowirksamcb.Checked = False
                        My.Forms.zeefaktur.rwnskontopicbox.Visible = False
                    End If
                End If

                If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then

                    My.Forms.zeefaktur.rwnruecklastschriftcb.Visible = True
                    My.Forms.zeefaktur.rwninhaberbox.Visible = True
                    My.Forms.zeefaktur.rwninhaberlab.Visible = True
                    My.Forms.zeefaktur.rwnktobox.Visible = True
                    My.Forms.zeefaktur.rwnktolab.Visible = True
                    My.Forms.zeefaktur.rwnblzbox.Visible = True
                    My.Forms.zeefaktur.rwnblzlab.Visible = True
                    My.Forms.zeefaktur.rwnbanklab.Visible = True
                    My.Forms.zeefaktur.rwnbankbutton.Visible = True

                    My.Forms.zeefaktur.rwnlastschriftcb.Checked = True

                    If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        My.Forms.zeefaktur.rwnruecklastschriftcb.Checked = True
                    Else
                        My.Forms.zeefaktur.rwnruecklastschriftcb.Checked = False
                    End If
                    My.Forms.zeefaktur.rwninhaberbox.Text = reader(StringDecoder.Decode(""))
                    My.Forms.zeefaktur.rwnktobox.Text = reader(StringDecoder.Decode(""))
                    My.Forms.zeefaktur.rwnblzbox.Text = reader(StringDecoder.Decode("aŮɻ"))
                    My.Forms.zeefaktur.rwnbanklab.Text = reader(StringDecoder.Decode("fŢɬͪ"))
                Else
                    My.Forms.zeefaktur.rwnlastschriftcb.Checked = False
                    My.Forms.zeefaktur.rwnruecklastschriftcb.Visible = False
                    My.Forms.zeefaktur.rwninhaberbox.Visible = False
                    My.Forms.zeefaktur.rwninhaberlab.Visible = False
                    My.Forms.zeefaktur.rwnktobox.Visible = False
                    My.Forms.zeefaktur.rwnktolab.Visible = False
                    My.Forms.zeefaktur.rwnblzbox.Visible = False
                    My.Forms.zeefaktur.rwnblzlab.Visible = False
                    My.Forms.zeefaktur.rwnbanklab.Visible = False
                    My.Forms.zeefaktur.rwnbankbutton.Visible = False
                End If

                If IsDBNull(reader(StringDecoder.Decode(""))) Then
                    My.Forms.zeefaktur.rwnzedatumbox.Text = StringDecoder.Decode("")
                Else
                    My.Forms.zeefaktur.rwnzedatumbox.Text = reader(StringDecoder.Decode("")).ToString.Substring(0, 10)
                End If

                My.Forms.zeefaktur.rwnbembox.Text = reader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.rwnzepicker.Value = reader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.rwnmahnpicker.Value = reader(StringDecoder.Decode(""))
                My.Forms.zeefaktur.rwninkassopicker.Value = reader(StringDecoder.Decode(""))

                If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.zeefaktur.rwnstornocb.Checked = True
                Else
                    My.Forms.zeefaktur.rwnstornocb.Checked = False
                End If

                If IsDBNull(reader(StringDecoder.Decode("")))
                    My.Forms.zeefaktur.rwnerledigtcb.Checked = False
                Else
                    My.Forms.zeefaktur.rwnerledigtcb.Checked = True
                End If

                Select Case reader(StringDecoder.Decode(""))
                    Case 0
                        My.Forms.zeefaktur.rwnms0radio.Checked = True
                    Case 1
                        My.Forms.zeefaktur.rwnms1radio.Checked = True
                    Case 2
                        My.Forms.zeefaktur.rwnms2radio.Checked = True
                    Case 3
                        My.Forms.zeefaktur.rwninkassoradio.Checked = True
                End Select

                My.Forms.zeefaktur.rwnzebox.Text = StringDecoder.Decode("4įȲ̱")
                My.Forms.zeefaktur.rwnbankgeblab.Text = FormatFixedLengthCode(Math.Round(CalculateCompoundTotal(invoiceId), 2), 4, 2)
                My.Forms.zeefaktur.rwnmahngebbox.Text = FormatFixedLengthCode(Math.Round(reader(StringDecoder.Decode("")), 2), 4, 2)
                My.Forms.zeefaktur.rwnfabox.Text = FormatFixedLengthCode(Math.Round(reader(StringDecoder.Decode("")), 2), 4, 2)
                My.Forms.zeefaktur.rwnbezahltbox.Text = FormatFixedLengthCode(Math.Round(reader(StringDecoder.Decode("")), 2), 4, 2)

                My.Forms.zeefaktur.rwnbetraglab.Text = FormatFixedLengthCode(Math.Round(CalculateBalance(invoiceId), 2), 5, 2)
                openAmount = CDec(My.Forms.zeefaktur.rwnbetraglab.Text) - CDec(My.Forms.zeefaktur.rwnzebox.Text) - CDec(My.Forms.zeefaktur.rwnfabox.Text) - CDec(My.Forms.zeefaktur.rwnbezahltbox.Text)
                If openAmount < 0 Then
                    openAmount = 0
                End If
                My.Forms.zeefaktur.rwnoffenlab.Text = FormatFixedLengthCode(openAmount, 5, 2)

                If CDec(My.Forms.zeefaktur.rwnfabox.Text) + CDec(My.Forms.zeefaktur.rwnmahngebbox.Text) + CDec(My.Forms.zeefaktur.rwnbankgeblab.Text) > 0 And My.Forms.zeefaktur.rwnskontowirksamcb.Visible And My.Forms.zeefaktur.rwnskontowirksamcb.Checked And IsDBNull(reader(StringDecoder.Decode("")))
                    My.Forms.zeefaktur.rwnskontopicbox.Visible = True
                End If

            End While

            reader.Close()

            connection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

End Module
