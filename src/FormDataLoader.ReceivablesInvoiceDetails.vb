Imports System.Data.SqlClient
Imports System.Math
Partial Module FormDataLoader
    ''' <summary>
    ''' Fills the invoice detail controls on ContractForm from the rows that the query returns for
    ''' invoiceId. It opens its own connection with the SQL credentials stored on ContractForm.
    ''' Every row overwrites the same controls, so the last row read decides what stays on screen.
    ''' Any exception is passed to ReportError and leaves the controls partly updated.
    ''' </summary>
    Public Sub LoadInvoice(invoiceId As Long)
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder

            ' Declared once outside the read loop, so the newline count carries over from one row
            ' to the next instead of starting again at zero.
            Dim lineCount As Long = 0

            ' Computed for each row from the amounts already written into text boxes, then clamped
            ' so it never shows below zero.
            Dim openAmount As Decimal = 0
            Dim discountValue As Decimal = 0

            ' Read only when discountValue is non-zero; otherwise it keeps its starting value of
            ' zero.
            Dim discountDays As Long = 0

            ' IntegratedSecurity is False, so the builder authenticates with the user name and
            ' password held on ContractForm instead of the Windows login.
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password

            connection.ConnectionString = builder.ConnectionString

            connection.Open()

            Dim sql As String

            ' The statement is a fixed SELECT prefix plus decoded fragments, and the invoice id is
            ' appended as text at the very end, so it must stay the last part of the WHERE clause.
            sql = "SELECT * "
            sql += StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql += StringDecoder.Decode("")
            sql = sql & StringDecoder.Decode("|ĝȈ̖Еշؤܰ࠷ऻ਼ତాനห༣ၬᄂሄጇᐍᔕᙦᜏ" & ChrW(&H180B) & "ᤊᨌ᭡ᰫᵊṐὙ⁙⅕√⍶⑶┗♄❐⡗⥛⩜⭄ⱞⵈ⹋⽃。ㅙ㉍㍌㑅㕗㙀㝄㡁㥍㩅㭄㱒㴢㹵㽨䁲䅿䉿䍷䐶䕾䙲䜵䡃䥛䩗䭃䱕䴯乼佨偯兣剤卼呦啠噣坫堪奪婦嬼") & invoiceId

            ' ExecuteReader gives a forward-only reader, so each field below is read from the
            ' current row inside the While loop.
            Dim cmd As New SqlCommand(sql, connection)
            Dim reader As SqlDataReader
            reader = cmd.ExecuteReader

            While reader.Read

                Dim remarks As String = reader(StringDecoder.Decode(""))

                ' Asc of a multi-character string uses only its first character, so on Windows
                ' this counts carriage returns; for example, three lines joined by CR LF give a
                ' count of 2.
                For i As Long = 0 To remarks.Length - 1
                    If Asc(remarks.Substring(CInt(i), 1)) = Asc(Environment.NewLine) Then
                        lineCount = lineCount + 1
                    End If
                Next i

                ' Fewer than 5 counted line breaks hides the scrollbars, and 5 or more shows a
                ' vertical one.
                If lineCount < 5 Then
                    My.Forms.ContractForm.RemarkBox.ScrollBars = ScrollBars.None
                Else
                    My.Forms.ContractForm.RemarkBox.ScrollBars = ScrollBars.Vertical
                End If

                ' sql is reused here to hold a field value, which is left-padded with the decoded
                ' padding string until it is at least 5 characters long.
                sql = reader(StringDecoder.Decode(""))
                While sql.Length < 5
                    sql = StringDecoder.Decode("1") & sql
                End While

                ' Only a one-character value is padded, and only once; longer values are used as
                ' they are.
                Dim prefix As String = reader(StringDecoder.Decode("hūɭͣѵ"))
                If prefix.Length = 1 Then
                    prefix = StringDecoder.Decode("1") & prefix
                End If

                ' Assigned directly, so a DBNull in this column throws and ends up in ReportError.
                Dim invoiceDate As Date = reader(StringDecoder.Decode(""))

                ' Substring(0, 10) takes the first 10 characters of the culture's date text, which
                ' is the date without the time in a dd.MM.yyyy format. It throws if that text is
                ' shorter than 10 characters.
                My.Forms.ContractForm.InvoiceNoLabel.Text = StringDecoder.Decode("Pņ") & CStr(reader(StringDecoder.Decode("nŢɪͳ"))) & prefix & sql & StringDecoder.Decode("*ĥɲͬѯԡ") & CStr(invoiceDate).Substring(0, 10)
                My.Forms.ContractForm.PaymentDueLabel.Text = StringDecoder.Decode("") & CStr(reader(StringDecoder.Decode(""))).Substring(0, 10)

                My.Forms.ContractForm.rwnnamelab.Text = reader(StringDecoder.Decode("jŢɯͤ"))
                My.Forms.ContractForm.rwnvornamelab.Text = reader(StringDecoder.Decode(""))
                ' When the second name field equals the decoded constant, its label takes over the
                ' first name text, and the first label is cleared and loses the hand cursor.
                If My.Forms.ContractForm.rwnvornamelab.Text = StringDecoder.Decode("") Then
                    My.Forms.ContractForm.rwnvornamelab.Text = My.Forms.ContractForm.rwnnamelab.Text
                    My.Forms.ContractForm.rwnnamelab.Text = StringDecoder.Decode("")
                    My.Forms.ContractForm.rwnnamelab.Cursor = Cursors.Default
                Else
                    My.Forms.ContractForm.rwnnamelab.Cursor = Cursors.Hand
                End If
                My.Forms.ContractForm.rwnanschriftlab.Text = reader(StringDecoder.Decode(""))
                My.Forms.ContractForm.rwnortlab.Text = reader(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode(",") + reader(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + reader(StringDecoder.Decode("lŰɵ"))
                ' The three parts are joined with a separator, then trailing separators are
                ' stripped one at a time, so missing later parts leave no dangling separator.
                My.Forms.ContractForm.rwntellab.Text = reader(StringDecoder.Decode("pŦɮ̰")) + StringDecoder.Decode("-") + reader(StringDecoder.Decode("pŦɮ̳")) + StringDecoder.Decode("-") + reader(StringDecoder.Decode("pŦɮ̲"))
                While My.Forms.ContractForm.rwntellab.Text.EndsWith(StringDecoder.Decode("-"))
                    My.Forms.ContractForm.rwntellab.Text = My.Forms.ContractForm.rwntellab.Text.Substring(0, My.Forms.ContractForm.rwntellab.Text.Length - 1)
                End While
                If My.Forms.ContractForm.rwntellab.Text = StringDecoder.Decode("") Then
                    My.Forms.ContractForm.rwntellab.Visible = False
                Else
                    My.Forms.ContractForm.rwntellab.Visible = True
                End If

                My.Forms.ContractForm.rwnemaillab.Text = reader(StringDecoder.Decode("`ũɢͫѭ"))
                If My.Forms.ContractForm.rwnemaillab.Text = StringDecoder.Decode("") Then
                    My.Forms.ContractForm.rwnemaillab.Visible = False
                Else
                    My.Forms.ContractForm.rwnemaillab.Visible = True
                End If
                ' The flag columns in this method are compared with the same decoded marker value;
                ' any other value, including a different case, unchecks the box.
                If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.rwngesperrtbox.Checked = True
                Else
                    My.Forms.ContractForm.rwngesperrtbox.Checked = False
                End If
                ' A zero discount hides all three discount controls. Otherwise the label shows the
                ' value and the deadline, invoiceDate plus discountDays; for example, 14 days
                ' moves the shown date two weeks past the invoice date.
                discountValue = reader(StringDecoder.Decode(""))
                If discountValue = 0 Then
                    My.Forms.ContractForm.rwnskontolab.Visible = False
                    My.Forms.ContractForm.rwnskontowirksamcb.Visible = False
                    My.Forms.ContractForm.rwnskontopicbox.Visible = False
                Else
                    My.Forms.ContractForm.rwnskontolab.Visible = True
                    My.Forms.ContractForm.rwnskontowirksamcb.Visible = True
                    discountDays = reader(StringDecoder.Decode(""))
                    My.Forms.ContractForm.rwnskontolab.Text = FormatFixedLengthCode(discountValue, 2, 2) & StringDecoder.Decode("") & CStr(invoiceDate.AddDays(discountDays)).Substring(0, 10)
                    If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        My.Forms.ContractForm.rwnskontowirksamcb.Checked = True
                        ' The warning picture appears only when the flag is set, the deadline is
                        ' strictly before today, and the further column is DBNull. And does not
                        ' short-circuit, so both sides are read every time.
                        If invoiceDate.AddDays(discountDays).Date < Date.Now.Date And IsDBNull(reader(StringDecoder.Decode(""))) Then
                            My.Forms.ContractForm.rwnskontopicbox.Visible = True
                        Else
                            My.Forms.ContractForm.rwnskontopicbox.Visible = False
                        End If
                    Else
                        My.Forms.ContractForm.rwnskontowirksamcb.Checked = False
                        My.Forms.ContractForm.rwnskontopicbox.Visible = False
                    End If
                End If

                ' One flag switches the whole bank-detail group. The Visible lists in both
                ' branches mirror each other, so a new control must be added to both.
                If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then

                    My.Forms.ContractForm.rwnruecklastschriftcb.Visible = True
                    My.Forms.ContractForm.rwninhaberbox.Visible = True
                    My.Forms.ContractForm.rwninhaberlab.Visible = True
                    My.Forms.ContractForm.AccountNoBox.Visible = True
                    My.Forms.ContractForm.rwnktolab.Visible = True
                    My.Forms.ContractForm.BankCodeBox3.Visible = True
                    My.Forms.ContractForm.BankCodeLabel.Visible = True
                    My.Forms.ContractForm.rwnbanklab.Visible = True
                    My.Forms.ContractForm.rwnbankbutton.Visible = True

                    My.Forms.ContractForm.rwnlastschriftcb.Checked = True

                    If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        My.Forms.ContractForm.rwnruecklastschriftcb.Checked = True
                    Else
                        My.Forms.ContractForm.rwnruecklastschriftcb.Checked = False
                    End If
                    My.Forms.ContractForm.rwninhaberbox.Text = reader(StringDecoder.Decode(""))
                    My.Forms.ContractForm.AccountNoBox.Text = reader(StringDecoder.Decode(""))
                    My.Forms.ContractForm.BankCodeBox3.Text = reader(StringDecoder.Decode("aŮɻ"))
                    My.Forms.ContractForm.rwnbanklab.Text = reader(StringDecoder.Decode("fŢɬͪ"))
                Else
                    My.Forms.ContractForm.rwnlastschriftcb.Checked = False
                    My.Forms.ContractForm.rwnruecklastschriftcb.Visible = False
                    My.Forms.ContractForm.rwninhaberbox.Visible = False
                    My.Forms.ContractForm.rwninhaberlab.Visible = False
                    My.Forms.ContractForm.AccountNoBox.Visible = False
                    My.Forms.ContractForm.rwnktolab.Visible = False
                    My.Forms.ContractForm.BankCodeBox3.Visible = False
                    My.Forms.ContractForm.BankCodeLabel.Visible = False
                    My.Forms.ContractForm.rwnbanklab.Visible = False
                    My.Forms.ContractForm.rwnbankbutton.Visible = False
                End If

                ' Substring(0, 10) needs at least 10 characters, so the null case is handled
                ' before the value is cut.
                If IsDBNull(reader(StringDecoder.Decode(""))) Then
                    My.Forms.ContractForm.rwnzedatumbox.Text = StringDecoder.Decode("")
                Else
                    My.Forms.ContractForm.rwnzedatumbox.Text = reader(StringDecoder.Decode("")).ToString.Substring(0, 10)
                End If

                My.Forms.ContractForm.RemarkBox.Text = reader(StringDecoder.Decode(""))
                ' DateTimePicker.Value takes the reader value directly, so a null here throws.
                My.Forms.ContractForm.rwnzepicker.Value = reader(StringDecoder.Decode(""))
                My.Forms.ContractForm.rwnmahnpicker.Value = reader(StringDecoder.Decode(""))
                My.Forms.ContractForm.rwninkassopicker.Value = reader(StringDecoder.Decode(""))

                If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.rwnstornocb.Checked = True
                Else
                    My.Forms.ContractForm.rwnstornocb.Checked = False
                End If

                ' Any non-null value in this column counts as done.
                If IsDBNull(reader(StringDecoder.Decode("")))
                    My.Forms.ContractForm.rwnerledigtcb.Checked = False
                Else
                    My.Forms.ContractForm.rwnerledigtcb.Checked = True
                End If

                ' Only the values 0 to 3 select a radio button; any other value leaves whichever
                ' radio was checked before.
                Select Case reader(StringDecoder.Decode(""))
                    Case 0
                        My.Forms.ContractForm.rwnms0radio.Checked = True
                    Case 1
                        My.Forms.ContractForm.rwnms1radio.Checked = True
                    Case 2
                        My.Forms.ContractForm.rwnms2radio.Checked = True
                    Case 3
                        My.Forms.ContractForm.rwninkassoradio.Checked = True
                End Select

                ' This decoded constant is parsed back with CDec for openAmount below, so it must
                ' be a number in the current culture.
                My.Forms.ContractForm.PeriodBox.Text = StringDecoder.Decode("4įȲ̱")
                ' CalculateCompoundTotal runs its own lookup for the invoice; its result is
                ' rounded to 2 places before being formatted.
                My.Forms.ContractForm.rwnbankgeblab.Text = FormatFixedLengthCode(Math.Round(CalculateCompoundTotal(invoiceId), 2), 4, 2)
                My.Forms.ContractForm.DunningFeeBox.Text = FormatFixedLengthCode(Math.Round(reader(StringDecoder.Decode("")), 2), 4, 2)
                My.Forms.ContractForm.rwnfabox.Text = FormatFixedLengthCode(Math.Round(reader(StringDecoder.Decode("")), 2), 4, 2)
                My.Forms.ContractForm.PaidAmountBox.Text = FormatFixedLengthCode(Math.Round(reader(StringDecoder.Decode("")), 2), 4, 2)

                My.Forms.ContractForm.rwnbetraglab.Text = FormatFixedLengthCode(Math.Round(CalculateBalance(invoiceId), 2), 5, 2)
                ' The open amount is rebuilt by parsing the displayed texts with CDec, so
                ' FormatFixedLengthCode output must stay parsable. For example, 100.00 - 5.00 -
                ' 0.00 - 120.00 gives -25, which is clamped to 0.
                openAmount = CDec(My.Forms.ContractForm.rwnbetraglab.Text) - CDec(My.Forms.ContractForm.PeriodBox.Text) - CDec(My.Forms.ContractForm.rwnfabox.Text) - CDec(My.Forms.ContractForm.PaidAmountBox.Text)
                If openAmount < 0 Then
                    openAmount = 0
                End If
                My.Forms.ContractForm.rwnoffenlab.Text = FormatFixedLengthCode(openAmount, 5, 2)

                ' This can only switch the warning picture on, when there are fees and the
                ' discount checkbox is visible and checked; it never hides a picture that was
                ' already shown above.
                If CDec(My.Forms.ContractForm.rwnfabox.Text) + CDec(My.Forms.ContractForm.DunningFeeBox.Text) + CDec(My.Forms.ContractForm.rwnbankgeblab.Text) > 0 And My.Forms.ContractForm.rwnskontowirksamcb.Visible And My.Forms.ContractForm.rwnskontowirksamcb.Checked And IsDBNull(reader(StringDecoder.Decode("")))
                    My.Forms.ContractForm.rwnskontopicbox.Visible = True
                End If

            End While

            ' The reader is closed before its connection.
            reader.Close()

            connection.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

End Module
