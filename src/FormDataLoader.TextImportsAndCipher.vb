Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Module FormDataLoader

#Region "                       [FUNCTIONS]"

#Region "                       -Public-"

    ''' <summary>
    ''' importType selects the mode. 0 loads the embedded resource into LineBuffer and returns its
    ''' line count without touching the database. 1 asks for confirmation, drives zebupb, and writes
    ''' progress text and a log entry. 2 drives dbkprogressbar without prompts. Any other value
    ''' imports like 2 but uses zebupb. Only mode 0 sets the return value, so the other modes return
    ''' 0.
    ''' </summary>
    Public Function ImportFromText(ByVal importType As Integer) As Long
        Try
            Dim cola As ProgressBar = ContractForm.zebupb
            If importType = 1 Then
                cola = ContractForm.zebupb
            ElseIf importType = 2 Then
                cola = ContractForm.dbkprogressbar
            End If
            Dim sqlCon As New SqlConnection
            Dim sqlString As New SqlConnectionStringBuilder
            Dim sc As SqlCommand
            Dim rezultat As String
            Dim continueimport As Boolean = True
            Dim sqlrpl(13) As String
            sqlString.DataSource = ContractForm.ServerName
            sqlString.InitialCatalog = ContractForm.DatabaseName
            sqlString.IntegratedSecurity = False
            sqlString.UserID = ContractForm.UserName
            sqlString.Password = ContractForm.Password
            sqlCon.ConnectionString = sqlString.ConnectionString
            sqlCon.Open()
            ' The connection is already open at this point, and answering No still reaches the
            ' Close at the end.
            If importType = 1 Then
                If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.No Then
                    continueimport = False
                End If
            End If
            If continueimport = True Then
                Dim curr As String
                curr = App.Resources.Resources2.blz_20120305

                Dim stringseparators() As Char
                Dim rows As String()
                ' Assigning the String vbLf to a Char array gives a one-element separator array,
                ' so rows are split on line feeds only. A carriage return before each line feed
                ' stays at the end of its row.
                stringseparators = vbLf

                rows = curr.Split(stringseparators)
                Dim lin As Long
                Dim rb As Long


                ' LineBuffer.Lines is filled from index 1, so rows(0) goes to Lines(1). LineCount
                ' holds the number of rows, and the import loops read Lines(1) through
                ' Lines(LineCount).
                For lin = 0 To rows.Length - 1
                    ' When a row begins with the decoded marker, that first character is dropped
                    ' before the row is stored.
                    If rows(lin).StartsWith(StringDecoder.Decode(vbVerticalTab)) Then rows(lin) = rows(lin).Substring(1, rows(lin).Length - 1)
                    LineBuffer.Lines(lin + 1) = rows(lin)
                Next
                LineBuffer.LineCount = rows.Length
                If importType = 0 Then
                    ImportFromText = LineBuffer.LineCount
                Else

                    ' The whole table is cleared before inserting. An import that fails part-way
                    ' therefore leaves only the rows inserted before the failure.
                    sc = New SqlCommand("DELETE FROM blz", sqlCon)
                    rezultat = sc.ExecuteNonQuery

                    rb = LineBuffer.LineCount

                    If importType = 1 Then
                        ContractForm.importrtb.Clear()
                        AppendColoredLine(StringDecoder.Decode(""), Color.Lime, ContractForm.importrtb)
                    End If

                    ' Each non-empty line is read as a fixed-width record with fields at these
                    ' offsets (lengths): 0 (8), 8 (1), 9 (58), 67 (5), 72 (35), 107 (27), 134 (5),
                    ' 139 (11), 150 (2), 152 (6), 158 (1), 159 (1) and 160 (8). A line therefore
                    ' needs at least 168 characters. A shorter line makes Substring throw, and the
                    ' Catch ends the import at that line.
                    For lin = 1 To rb
                        If LineBuffer.Lines(lin) <> StringDecoder.Decode("") Then
                            sqlrpl(1) = LineBuffer.Lines(lin).Substring(0, 8)
                            sqlrpl(2) = LineBuffer.Lines(lin).Substring(8, 1)
                            sqlrpl(3) = LineBuffer.Lines(lin).Substring(9, 58)
                            sqlrpl(4) = LineBuffer.Lines(lin).Substring(67, 5)
                            sqlrpl(5) = LineBuffer.Lines(lin).Substring(72, 35)
                            sqlrpl(6) = LineBuffer.Lines(lin).Substring(107, 27)
                            sqlrpl(7) = LineBuffer.Lines(lin).Substring(134, 5)
                            sqlrpl(8) = LineBuffer.Lines(lin).Substring(139, 11)
                            sqlrpl(9) = LineBuffer.Lines(lin).Substring(150, 2)
                            sqlrpl(10) = LineBuffer.Lines(lin).Substring(152, 6)
                            sqlrpl(11) = LineBuffer.Lines(lin).Substring(158, 1)
                            sqlrpl(12) = LineBuffer.Lines(lin).Substring(159, 1)
                            sqlrpl(13) = LineBuffer.Lines(lin).Substring(160, 8)
                            Dim sqlq As String
                            ' Values are listed in column order, so blz←1, bezeichnung←3, plz←4,
                            ' ort←5, kurzbezeichnung←6, pan←7, bic←8, pruefziffer←9, aenderung←11,
                            ' loeschung←12, nachfolgeblz←13 and merkmal←2. The one-character field
                            ' at offset 8 therefore goes last. Quotes are doubled in the three
                            ' name fields so that an apostrophe stays inside its SQL literal.
                            sqlq = "INSERT INTO blz (blz, bezeichnung, plz, ort, kurzbezeichnung, pan, bic, pruefziffer, aenderung, loeschung, nachfolgeblz, merkmal) "
                            sqlq += "VALUES ('"
                            sqlq += sqlrpl(1) & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(3).Replace("'", "''") & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(4) & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(5).Replace("'", "''") & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(6).Replace("'", "''") & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(7) & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(8) & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(9) & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(11) & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(12) & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(13) & StringDecoder.Decode("$ĮȦ")
                            sqlq += sqlrpl(2) & StringDecoder.Decode("%Ĩ")
                            sc = New SqlCommand(sqlq, sqlCon)
                            rezultat = sc.ExecuteNonQuery
                        End If
                        ' The bar advances for every line, empty or not, so its Maximum must be at
                        ' least LineCount beforehand; ProgressBar throws when Value goes past
                        ' Maximum. DoEvents lets the form repaint while the loop runs.
                        cola.Value += 1
                        Application.DoEvents()
                    Next

                    If importType = 1 Then
                        ' The reported count is one less than the line count. Text ending in a
                        ' line feed splits into a trailing empty element, so 1000 records give rb
                        ' = 1001 and ra = 1000.
                        Dim ra As Long = (rb - 1)
                        AppendColoredLine(ra.ToString & StringDecoder.Decode(""), Color.Lime, ContractForm.importrtb)
                        KryptonMessageBox.Show(ra.ToString & StringDecoder.Decode(""), StringDecoder.Decode(""), MessageBoxButtons.OK)
                        InsertLogEntry(StringDecoder.Decode(""))
                    End If

                End If
            End If
            sqlCon.Close()
        Catch ex As Exception
            KryptonMessageBox.Show(StringDecoder.Decode("") + Environment.NewLine + Environment.NewLine + ex.ToString, StringDecoder.Decode(""), MessageBoxButtons.OK)
        End Try
    End Function

    ''' <summary>
    ''' Imports a user-chosen tab-separated file into importliste. After the dialog and a Yes
    ''' answer, it clears the table, loads the file via LineBuffer.LoadLines, inserts one row per
    ''' line from the first four fields, and echoes each row to importrtb. The connection opens
    ''' before the dialog appears. The log entry is written whenever no exception occurred,
    ''' including when the dialog was cancelled or No was chosen.
    ''' </summary>
    Public Sub ImportFromFile()
        Try
            Dim myProcess As New Process()
            Dim OpenFileDialog1 As New OpenFileDialog()
            OpenFileDialog1.Filter = StringDecoder.Decode("")
            OpenFileDialog1.Title = StringDecoder.Decode("")
            Dim sqlCon As New SqlConnection
            Dim sqlString As New SqlConnectionStringBuilder
            Dim sc As SqlCommand
            Dim rezultat As String
            Dim sqlrpl(13) As String
            sqlString.DataSource = ContractForm.ServerName
            sqlString.InitialCatalog = ContractForm.DatabaseName
            sqlString.IntegratedSecurity = False
            sqlString.UserID = ContractForm.UserName
            sqlString.Password = ContractForm.Password
            sqlCon.ConnectionString = sqlString.ConnectionString
            sqlCon.Open()
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    sc = New SqlCommand("DELETE FROM importliste", sqlCon)
                    rezultat = sc.ExecuteNonQuery
                    LineBuffer.LoadLines(OpenFileDialog1.FileName)
                    Dim rb As Integer = CType(LineBuffer.LineCount, Integer)

                    ContractForm.importrtb.Clear()
                    AppendColoredLine(StringDecoder.Decode(""), Color.Lime, ContractForm.importrtb)

                    ' Fields 1 to 5 are reset for each line. Each tab (code 9) moves to the next
                    ' field and every other character is appended to the current one, e.g. x TAB y
                    ' TAB z fills fields 1 to 3 and leaves field 4 empty. Only fields 1 to 4 are
                    ' inserted. Text after a 13th tab indexes past sqlrpl(13), and the Catch ends
                    ' the import.
                    For lin As Integer = 1 To rb
                        For fld As Integer = 1 To 5
                            sqlrpl(fld) = StringDecoder.Decode("")
                        Next
                        Dim cop As Integer = 1
                        Dim inc As Integer
                        For inc = 0 To (LineBuffer.Lines(lin).Length - 1)
                            If Asc(LineBuffer.Lines(lin).Substring(inc, 1)) = 9 Then
                                cop += 1
                            Else
                                sqlrpl(cop) += LineBuffer.Lines(lin).Substring(inc, 1)
                            End If
                        Next
                        Dim sqlq As String
                        sqlq = "INSERT INTO importliste (spalte1, spalte2, spalte3, spalte4) "
                        sqlq += "VALUES ('"
                        sqlq += sqlrpl(1).Replace("'", "''") & StringDecoder.Decode("$ĮȦ")
                        sqlq += sqlrpl(2).Replace("'", "''") & StringDecoder.Decode("$ĮȦ")
                        sqlq += sqlrpl(3).Replace("'", "''") & StringDecoder.Decode("$ĮȦ")
                        sqlq += sqlrpl(4).Replace("'", "''") & StringDecoder.Decode("%Ĩ")
                        sc = New SqlCommand(sqlq, sqlCon)
                        rezultat = sc.ExecuteNonQuery
                        AppendColoredLine(sqlrpl(1) & StringDecoder.Decode("#Ģȡ") & sqlrpl(2) & StringDecoder.Decode("#Ģȡ") & sqlrpl(3) & StringDecoder.Decode("#Ģȡ") & sqlrpl(4), Color.Lime, ContractForm.importrtb)
                        Application.DoEvents()
                    Next
                    AppendColoredLine(StringDecoder.Decode(""), Color.Lime, ContractForm.importrtb)
                    KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode(""), MessageBoxButtons.OK)
                End If
            End If
            sqlCon.Close()
            InsertLogEntry(StringDecoder.Decode(""))
        Catch ex As Exception
            ' Unlike ImportFromText, this message carries no exception details.
            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode(""), MessageBoxButtons.OK)
        End Try
    End Sub

    ''' <summary>
    ''' Undoes EncodeText step by step in reverse order. UnscrambleText undoes ScrambleText, each
    ''' HexPairsToText undoes a ToHexString, and each CipherBackward undoes a CipherForward.
    ''' </summary>
    Public Function DecodeText(ByVal text As String) As String
        text = UnscrambleText(text)
        text = HexPairsToText(text)
        text = CipherBackward(text)
        text = HexPairsToText(text)
        text = CipherBackward(text)
        Return text
    End Function

    ''' <summary>
    ''' Reads digits from the right and weights each by 16 raised to its distance from the end, e.g.
    ''' 12 gives 2·1 + 1·16 = 18. A character other than the six decoded letter constants goes
    ''' through CInt, so any non-digit among them throws. The ^ operator works in Double, and CLng
    ''' converts back; empty text returns 0.
    ''' </summary>
    Public Function HexToLong(ByVal text As String) As Long
        Dim pos As Integer
        Dim digit As Integer
        Dim result As Long = 0
        text = text.ToUpper
        For pos = (text.Length - 1) To 0 Step -1
            Dim ch As String = text.Substring(pos, 1)
            If ch = StringDecoder.Decode("@") Then
                digit = 10
            ElseIf ch = StringDecoder.Decode("C") Then
                digit = 11
            ElseIf ch = StringDecoder.Decode("B") Then
                digit = 12
            ElseIf ch = StringDecoder.Decode("E") Then
                digit = 13
            ElseIf ch = StringDecoder.Decode("D") Then
                digit = 14
            ElseIf ch = StringDecoder.Decode("G") Then
                digit = 15
            Else
                digit = CInt(ch)
            End If
            result = CLng(result + 16 ^ (text.Length - 1 - pos) * digit)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Divides by 16 repeatedly and prepends each remainder, so the least significant digit comes
    ''' first. E.g. 18 gives quotient 1 and remainder 2, then the final 1 is prepended, giving 12.
    ''' Zero gives 0. A negative value matches no branch, so nothing is prepended.
    ''' </summary>
    Public Function LongToHex(ByVal value As Long) As String
        Dim quotient As Long
        Dim remainder As Long
        Dim result As String = StringDecoder.Decode("")
        While value > 15
            quotient = CLng(Math.Floor(value / 16))
            remainder = value - quotient * 16
            value = quotient
            If remainder >= 0 And remainder <= 9 Then
                result = CStr(remainder) & result
            Else
                If remainder = 10 Then result = StringDecoder.Decode("@") & result
                If remainder = 11 Then result = StringDecoder.Decode("C") & result
                If remainder = 12 Then result = StringDecoder.Decode("B") & result
                If remainder = 13 Then result = StringDecoder.Decode("E") & result
                If remainder = 14 Then result = StringDecoder.Decode("D") & result
                If remainder = 15 Then result = StringDecoder.Decode("G") & result
            End If
        End While
        If value >= 0 And value <= 9 Then
            result = CStr(value) & result
        Else
            If value = 10 Then result = StringDecoder.Decode("@") & result
            If value = 11 Then result = StringDecoder.Decode("C") & result
            If value = 12 Then result = StringDecoder.Decode("B") & result
            If value = 13 Then result = StringDecoder.Decode("E") & result
            If value = 14 Then result = StringDecoder.Decode("D") & result
            If value = 15 Then result = StringDecoder.Decode("G") & result
        End If
        Return result
    End Function

    ''' <summary>
    ''' The first character is shifted up by 13. Each later output code is the previous output code
    ''' plus the current input code, minus 255 once the sum exceeds 255, e.g. AB gives codes 78 and
    ''' 78 + 66 = 144. Asc and Chr go through the system ANSI code page for codes above 127.
    ''' </summary>
    Public Function CipherForward(ByVal text As String) As String
        Dim pos As Integer
        Dim code As Integer
        Dim set1 As String = StringDecoder.Decode("")
        For pos = 0 To (text.Length - 1)
            If pos = 0 Then
                set1 = set1 & Chr(Asc(text.Substring(pos, 1)) + 13)
            Else
                code = Asc(set1.Substring(set1.Length - 1, 1))
                code = code + Asc(text.Substring(pos, 1))
                If code > 255 Then code = code - 255
                set1 = set1 & Chr(code)
            End If
        Next
        Return set1
    End Function

    ''' <summary>
    ''' Subtracts the previous ciphered code from the current one, adding 255 when the previous code
    ''' is larger. E.g. codes 200 then 45 decode the second as 45 + 255 - 200 = 100, which matches
    ''' CipherForward wrapping 200 + 100 = 300 down to 45.
    ''' </summary>
    Public Function CipherBackward(ByVal text As String) As String
        Dim pos As Integer
        Dim prevCode As Integer
        Dim set1 As String = StringDecoder.Decode("")
        Dim code As Integer
        For pos = 0 To (text.Length - 1)
            If pos = 0 Then
                set1 = set1 & Chr(Asc(text.Substring(pos, 1)) - 13)
            Else
                prevCode = Asc(text.Substring(pos - 1, 1))
                code = Asc(text.Substring(pos, 1))
                If prevCode > code Then
                    set1 = set1 & Chr(code + 255 - prevCode)
                Else
                    set1 = set1 & Chr(code - prevCode)
                End If
            End If
        Next


        Return set1
    End Function

    ''' <summary>
    ''' LongToHex returns a single digit for codes below 16, so a decoded one-character constant is
    ''' put in front. This keeps every code up to 255 at two characters, which HexPairsToText relies
    ''' on when it reads fixed pairs.
    ''' </summary>
    Public Function ToHexString(ByVal text As String) As String
        Dim pos As Integer
        Dim set1 As String = StringDecoder.Decode("")
        Dim hex As String
        For pos = 0 To (text.Length - 1)
            hex = LongToHex(Asc(text.Substring(pos, 1)))
            If hex.Length = 1 Then
                hex = StringDecoder.Decode("1") & hex
            End If
            set1 += hex
        Next pos
        Return set1
    End Function

    Public Function HexPairsToText(ByVal text As String) As String
        Dim lin As Integer
        Dim set1 As String = StringDecoder.Decode("")
        ' Reads two characters at a time. With an odd length the last character is skipped, e.g.
        ' length 5 reads pairs at 0 and 2.
        For lin = 0 To (text.Length - 2) Step 2
            set1 = set1 & Chr(CInt(HexToLong(text.Substring(lin, 2))))
        Next lin
        Return set1
    End Function

    ''' <summary>
    ''' Places characters into a ring of slots. After writing each character it moves forward past
    ''' seven still-empty slots, wrapping at the end, and writes the next character there; the last
    ''' character fills the one slot left. E.g. abcde ends up as a, d, e, b, c, giving adebc. There
    ''' are 100000 slots, so longer text throws, and empty text throws at the final Substring.
    ''' </summary>
    Public Function ScrambleText(ByVal text As String) As String
        'Pomjeranje sa fiksnom dužinom kljuèa
        Dim lin As Integer
        Dim outIdx As Integer
        Dim cdenc As Integer
        Dim pos As Integer
        Dim lastIdx As Integer

        'KRIPTIRANJE 
        Dim keyguide(99999) As String
        lastIdx = text.Length - 1

        For pos = 0 To lastIdx
            ' Empty slots are marked with a decoded one-character constant, and the placement loop
            ' counts slots that still hold it.
            keyguide(pos) = StringDecoder.Decode("+")
        Next pos

        cdenc = 0
        For pos = 0 To (lastIdx - 1)
            keyguide(cdenc) = text.Substring(pos, 1)
            lin = 0
            While lin < 7 'podesava dužinu kljuèa
                cdenc += 1
                If cdenc > lastIdx Then cdenc = 0
                If keyguide(cdenc) = StringDecoder.Decode("+") Then lin += 1
            End While
        Next pos

        keyguide(cdenc) = text.Substring(lastIdx, 1)

        text = StringDecoder.Decode("")
        For outIdx = 0 To lastIdx
            text += keyguide(outIdx)
        Next outIdx
        Return text
    End Function

    ''' <summary>
    ''' Reads the ring in the same order ScrambleText filled it. It takes the current slot, marks it
    ''' read, then moves past seven slots that are still unread. E.g. adebc is read at slots 0, 3,
    ''' 4, 1 and finally 2, giving abcde.
    ''' </summary>
    Public Function UnscrambleText(ByVal text As String) As String
        Dim lin As Integer
        Dim cdenc As Integer
        Dim pos As Integer
        Dim lastIdx As Integer

        'DEKRIPTIRANJE 
        Dim keyguide(99999) As String
        lastIdx = text.Length - 1

        For pos = 0 To lastIdx
            keyguide(pos) = text.Substring(pos, 1)
        Next pos


        cdenc = 0

        text = StringDecoder.Decode("")
        ' The loop stops one character short, and the last character is appended after it,
        ' mirroring how ScrambleText places its last character separately.
        While text.Length < lastIdx

            text += keyguide(cdenc)
            keyguide(cdenc) = StringDecoder.Decode("+")
            lin = 0
            While lin < 7 'podesava dužinu kljuèa
                cdenc += 1
                If cdenc > lastIdx Then cdenc = 0
                If keyguide(cdenc) <> StringDecoder.Decode("+") Then lin += 1
            End While
        End While

        text += keyguide(cdenc)
        Return text
    End Function

    Public Function ReverseString(ByVal text As String) As String
        Dim pos As Integer
        Dim set1 As String = StringDecoder.Decode("")
        For pos = 0 To (text.Length - 1)
            set1 = text.Substring(pos, 1) & set1
        Next
        Return set1
    End Function

    ''' <summary>
    ''' Each ToHexString doubles the length and CipherForward keeps it the same. For codes up to
    ''' 255, n characters therefore become 4n before scrambling, e.g. 2 become 8.
    ''' </summary>
    Public Function EncodeText(ByVal text As String) As String
        text = CipherForward(text) 'rotate
        text = ToHexString(text) 'hex prepare
        text = CipherForward(text) 'rotate
        text = ToHexString(text) 'hex
        text = ScrambleText(text) 'key
        Return text
    End Function

#End Region

#Region "                       -Private-"

#End Region

#End Region

End Module
