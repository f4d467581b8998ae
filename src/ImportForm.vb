Imports System.Data.SqlClient

Public Class ImportForm
    ''' <summary>
    ''' Nothing happens unless the user confirms the file dialog. Exceptions from the dialog, the
    ''' file load or the parsing loop are passed to FormDataLoader.ReportError.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try

            Dim d1 As New OpenFileDialog
            ' Holds the tab-separated fields of the line being parsed. Index 0 gets the text
            ' before the first tab, and index n gets the text after the nth tab.
            Dim c0(13) As String
            d1.Filter = chr(00) & chr(187) & chr(163) & chr(192) & chr(131) & chr(240)
            d1.Title = chr(00) & chr(171) & chr(179) & chr(185) & chr(163) & chr(189) & chr(178) & chr(129) & chr(189) & chr(135) & chr(172) & chr(195) & chr(184) & chr(168) & chr(170)
            ' A cancelled dialog leaves ImportLog and ImportProgress as they were.
            If d1.ShowDialog = Windows.Forms.DialogResult.OK Then
                LineBuffer.LoadLines(d1.FileName)

                ' Used only as the upper bound of the row loop, so a short file means fewer rows.
                Dim maxrec As Integer = LineBuffer.LineCount

                ' 96 is the number of passes of the row loop when the file is long enough, from 10
                ' to 105 inclusive. With a LineCount of 50 the loop runs 41 times, so the bar
                ' stops at 41 of 96.
                ImportProgress.Maximum = 96
                ImportProgress.Value = 0
                ImportProgress.Visible = True
                ' Cleared before the header so each import starts from an empty log instead of
                ' adding to the previous one.
                ImportLog.Clear()

                ImportLog.Text &= chrw(05) & chrw(133) & chrw(195) & chrw(203) & chrw(4) & chrw(139) & chrw(204) & chrw(153) & chrw(203) & chrw(130) & chrw(180) & chrw(227) & chrw(252) & chrw(168) & Environment.NewLine
                ImportLog.Text &= chrw(05) & chrw(139) & chrw(188) & chrw(154) & chrw(130) & chrw(147) & chrw(164) & chrw(145) & chrw(143) & chrw(188) & chrw(128) & chrw(2) & chrw(162) & chrw(160) & chrw(163) & chrw(175) & chrw(8) & chrw(142) & chrw(200) & chrw(8) & chrw(137) & chrw(135) & chrw(4) & chrw(139) & chrw(188) & chrw(129) & chrw(8) & chrw(142) & chrw(200) & chrw(10) & chrw(131) & chrw(143) & chrw(140) & chrw(200) & chrw(13) & chrw(132) & chrw(147) & chrw(195) & chrw(140) & chrw(222) & chrw(195) & chrw(2) & chrw(184) & chrw(168) & chrw(160) & chrw(181) & chrw(204) & Environment.NewLine

                ImportLog.Text &= chrw(00) & chrw(160) & chrw(167) & Environment.NewLine
                ImportLog.Text &= chrw(05) & chrw(173) & chrw(130) & chrw(192) & chrw(140) & chrw(132) & chrw(128) & chrw(190) & chrw(128) & chrw(2) & chrw(162) & chrw(160) & chrw(163) & chrw(175) & chrw(8) & chrw(142) & chrw(200) & chrw(8) & chrw(137) & chrw(135) & chrw(4) & chrw(139) & chrw(188) & chrw(129) & chrw(008) & chrw(142) & chrw(200) & chrw(10) & chrw(131) & chrw(143) & chrw(140) & chrw(200) & chrw(13) & chrw(132) & chrw(147) & chrw(195) & chrw(140) & chrw(222) & chrw(195) & chrw(2) & chrw(184) & chrw(168) & chrw(160) & chrw(181) & chrw(204) & Environment.NewLine

                ImportLog.Text &= chrw(10) & chrw(140) & chrw(156) & chrw(132) & chrw(152) & chrw(147) & chrw(135) & chrw(223) & chrw(130) & chrw(131) & chrw(4) & chrw(139) & chrw(188) & chrw(129) & chrw(005) & chrw(140) & chrw(136) & chrw(172) & chrw(130) & chrw(143) & chrw(3) & chrw(2) & chrw(153) & chrw(203) & chrw(130) & chrw(180) & chrw(227) & chrw(252) & chrw(168) & chrw(2) & chrw(136) & chrw(180) & chrw(130) & chrw(187) & chrw(3) & chrw(131) & chrw(187) & chrw(3) & chrw(169) & chrw(180) & chrw(4) & chrw(143) & chrw(144) & chrw(143) & chrw(140) & chrw(200) & chrw(10) & chrw(131) & chrw(143) & chrw(140) & chrw(200) & chrw(010) & chrw(143) & chrw(147) & chrw(132) & chrw(004) & chrw(145) & chrw(155) & chrw(143) & chrw(189) & chrw(4) & chrw(155) & chrw(204) & chrw(4) & chrw(200) & chrw(199) & chrw(219) & chrw(222) & chrw(163) & chrw(184) & chrw(168) & chrw(180) & chrw(227) & chrw(252) & chrw(168) & Environment.NewLine
                ImportLog.Text &= chrw(10) & chrw(142) & chrw(200) & chrw(134) & chrw(152) & chrw(131) & chrw(163) & chrw(140) & chrw(136) & chrw(180) & chrw(130) & chrw(147) & chrw(143) & chrw(187) & chrw(1) & chrw(184) & chrw(192) & chrw(204) & chrw(204) & chrw(168) & chrw(204) & chrw(192) & chrw(204) & chrw(192) & chrw(184) & chrw(176) & chrw(184) & chrw(160) & chrw(1) & chrw(180) & chrw(131) & chrw(144) & chrw(168) & chrw(195) & chrw(144) & Environment.NewLine
                ImportLog.Text &= chrw(06) & chrw(153) & chrw(203) & chrw(130) & chrw(180) & chrw(227) & chrw(252) & chrw(168) & chrw(149) & chrw(184) & chrw(173) & chrw(144) & chrw(190) & chrw(184) & chrw(1) & chrw(184) & chrw(189) & chrw(196) & chrw(168) & chrw(168) & chrw(204) & chrw(192) & chrw(204) & chrw(192) & chrw(190) & chrw(144) & chrw(131) & chrw(204) & chrw(153) & chrw(1) & chrw(152) & chrw(211) & chrw(204) & Environment.NewLine
                ImportLog.Text &= chrw(06) & chrw(136) & chrw(168) & chrw(136) & chrw(136) & chrw(198) & chrw(219) & chrw(204) & chrw(1) & chrw(184) & chrw(129) & chrw(204) & chrw(134) & chrw(178) & chrw(168) & chrw(198) & chrw(184) & chrw(189) & chrw(1) & chrw(184) & chrw(168) & chrw(154) & chrw(430) & chrw(192) & chrw(168) & chrw(219) & chrw(184) & Environment.NewLine
                ImportLog.Text &= chrw(06) & chrw(131) & chrw(203) & chrw(136) & chrw(184) & chrw(203) & chrw(204) & chrw(5) & chrw(184) & chrw(168) & chrw(154) & chrw(144) & chrw(184) & chrw(189) & chrw(1) & chrw(184) & chrw(189) & chrw(196) & chrw(168) & chrw(168) & chrw(204) & chrw(168) & chrw(204) & chrw(158) & chrw(190) & chrw(168) & chrw(161) & chrw(184) & chrw(192) & chrw(219) & Environment.NewLine
                ImportLog.Text &= chrw(08) & chrw(146) & chrw(168) & chrw(131) & chrw(203) & chrw(130) & chrw(184) & chrw(189) & chrw(156) & chrw(190) & chrw(5) & chrw(139) & chrw(131) & chrw(227) & chrw(002) & chrw(136) & chrw(198) & chrw(213) & chrw(8) & chrw(142) & chrw(200) & chrw(8) & chrw(139) & chrw(176) & chrw(139) & chrw(129) & chrw(152) & chrw(178) & chrw(198) & chrw(165) & chrw(6) & chrw(144) & chrw(147) & chrw(130) & chrw(4) & chrw(4) & chrw(203) & chrw(133) & chrw(4) & chrw(135) & chrw(3) & chrw(4) & chrw(2) & chrw(003) & chrw(140) & chrw(156) & chrw(132) & chrw(4) & chrw(154) & chrw(203) & chrw(130) & chrw(180) & chrw(227) & chrw(252) & chrw(168) & chrw(8) & chrw(179) & chrw(150) & chrw(192) & chrw(159) & chrw(199) & chrw(184) & chrw(189) & chrw(196) & chrw(168) & chrw(168) & chrw(204) & chrw(168) & chrw(204) & chrw(178) & chrw(184) & chrw(178) & chrw(168) & chrw(192) & chrw(184) & chrw(200) & chrw(190) & chrw(203) & Environment.NewLine
                ' Eleven empty lines set the fixed header apart from the per-row blocks that
                ' follow.
                ImportLog.Text &= "" & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine

                ' Lines before index 10 are skipped. The upper bound is whichever is smaller, 105
                ' or the buffer's line count.
                For f0 As Integer = 10 To Math.Min(105, maxrec)

                    ' Only fields 1 to 5 are reset between rows, and the block below prints fields
                    ' 1 to 4. Without this reset, text from the previous row would be put in front
                    ' of the current row's fields.
                    For f2 As Integer = 1 To 5
                        c0(f2) = ""
                    Next

                    ' Current field index. It starts at 0 for every row and grows by one at each
                    ' tab.
                    Dim f3 As Integer = 0

                    ' Scans the row one character at a time. Tabs only move to the next field, and
                    ' every other character goes onto the current field. For "a<tab>bc<tab>d" the
                    ' result is c0(0)="a", c0(1)="bc", c0(2)="d". Two tabs in a row leave an empty
                    ' field between them.
                    For f5 As Integer = 0 To LineBuffer.Lines(f0).Length - 1
                        If Asc(LineBuffer.Lines(f0).Substring(f5, 1)) = 9 Then
                            f3 = f3 + 1
                        Else
                            c0(f3) = c0(f3) & LineBuffer.Lines(f0).Substring(f5, 1)
                        End If

                    Next

                    ' Builds one row's block: a leading line feed, then fields 1 to 3, each
                    ' followed by the same marker character, then field 4 followed by a different
                    ' character. Each field sits on its own line.
                    Dim a0 As String = String.Empty

                    a0 &= vbLf
                    a0 = a0 & c0(1) & chrw(10084) & vbLf
                    a0 = a0 & c0(2) & chrw(10084) & vbLf
                    a0 = a0 & c0(3) & chrw(10084) & vbLf
                    a0 = a0 & c0(4) & chrw(216) & vbLf

                    ' The block is added with blank lines around it, so rows stay apart in the
                    ' log.
                    ImportLog.Text = ImportLog.Text & "" & vbLf & a0 & vbLf & Environment.NewLine & "" & Environment.NewLine & "" & Environment.NewLine
                    ' One step per processed row, which matches the Maximum of 96 set above.
                    ImportProgress.Value += 1

                    ' Lets the form repaint the log and progress bar while the loop is still
                    ' running.
                    Application.DoEvents()

                Next

                ' Footer lines are written only after all rows are done.
                ImportLog.Text &= chrw(05) & chrw(139) & chrw(189) & chrw(195) & chrw(142) & chrw(160) & Environment.NewLine
                ImportLog.Text &= chrw(05) & chrw(151) & chrw(196) & chrw(159) & chrw(140) & chrw(168) & Environment.NewLine
                ImportLog.Text &= chrw(05) & chrw(153) & chrw(203) & chrw(184) & chrw(189) & chrw(196) & chrw(168) & Environment.NewLine
                ImportLog.Text &= chrw(05) & chrw(131) & chrw(203) & chrw(184) & chrw(189) & chrw(196) & chrw(168) & Environment.NewLine
                ImportLog.Text &= chrw(05) & chrw(131) & chrw(204) & chrw(219) & chrw(4) & chrw(187) & chrw(184) & chrw(192) & chrw(204) & Environment.NewLine
                ImportLog.Text &= chrw(05) & chrw(135) & chrw(184) & chrw(179) & chrw(203) & chrw(136) & chrw(173) & chrw(156) & chrw(168) & Environment.NewLine
                ImportLog.Text &= chrw(05) & chrw(136) & chrw(202) & chrw(8) & chrw(159) & chrw(200) & chrw(204) & chrw(136) & chrw(180) & chrw(152) & chrw(184) & chrw(204) & Environment.NewLine
                ImportLog.Text &= "" & Environment.NewLine

                ' The bar is hidden only on the normal path. An exception jumps to the Catch with
                ' the bar still showing.
                ImportProgress.Visible = False
            End If

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds RichTextBox3 from both source boxes. A header is put in front after the groups are
    ''' written, because it holds the group count, and a footer is added after that.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Dim s0 As String = String.Empty
        ' Counts the groups written to RichTextBox3. The count is placed in the header after both
        ' loops.
        Dim verarbeiteterinhalt As Int64 = 0

        ' Both inputs are split at Chr(11). Empty entries are removed, so runs of separators do
        ' not create blank array slots.
        Dim tabarr() As String = tabellenrtb.Text.Split(New String() {Chr(11)}, StringSplitOptions.RemoveEmptyEntries)
        Dim sicharr() As String = sichtenrtb.Text.Split(New String() {Chr(11)}, StringSplitOptions.RemoveEmptyEntries)

        Dim counter As Int64 = tabarr.Length
        Dim counter2 As Int64 = sicharr.Length

        ' Output starts empty. The header text in s0 is kept apart until the count is known.
        RichTextBox3.Clear()

        s0 &= chrw(00) & chrw(134) & chrw(143) & chrw(134) & chrw(152) & chrw(143) & chrw(184) & chrw(160) & Environment.NewLine
        s0 &= chrw(00) & chrw(187) & chrw(163) & chrw(196) & chrw(160) & chrw(184) & chrw(176) & Environment.NewLine
        s0 &= chrw(00) & chrw(171) & chrw(179) & chrw(185) & chrw(163) & chrw(189) & chrw(178) & chrw(176) & Environment.NewLine
        s0 &= chrw(00) & chrw(187) & chrw(163) & chrw(187) & chrw(168) & chrw(196) & chrw(189) & chrw(176) & Environment.NewLine
        s0 &= chrw(00) & chrw(182) & chrw(143) & chrw(195) & chrw(149) & chrw(176) & Environment.NewLine
        s0 &= chrw(00) & chrw(174) & chrw(139) & chrw(192) & chrw(192) & chrw(176) & Environment.NewLine
        s0 &= chrw(00) & chrw(184) & chrw(135) & chrw(163) & chrw(140) & chrw(176) & Environment.NewLine
        s0 &= chrw(00) & chrw(163) & chrw(140) & chrw(203) & chrw(168) & chrw(176) & Environment.NewLine
        s0 &= chrw(00) & chrw(168) & chrw(155) & chrw(203) & chrw(185) & Environment.NewLine
        s0 &= chrw(00) & chrw(176) & Environment.NewLine
        s0 &= chrw(00) & chrw(179) & chrw(185) & chrw(196) & chrw(184) & chrw(159) & chrw(168) & Environment.NewLine
        s0 &= chrw(00) & chrw(184) & chrw(168) & chrw(196) & chrw(176) & Environment.NewLine
        s0 &= chrw(00) & chrw(182) & chrw(168) & chrw(204) & chrw(168) & chrw(167) & Environment.NewLine
        s0 &= chrw(00) & chrw(187) & chrw(156) & Environment.NewLine
        s0 &= chrw(00) & chrw(187) & chrw(168) & chrw(184) & chrw(204) & chrw(136) & Environment.NewLine
        s0 &= chrw(00) & chrw(187) & chrw(151) & chrw(168) & chrw(203) & chrw(136) & Environment.NewLine
        s0 &= chrw(00) & chrw(187) & chrw(193) & chrw(168) & chrw(204) & chrw(168) & chrw(167) & Environment.NewLine
        s0 &= chrw(00) & chrw(187) & chrw(156) & chrw(190) & chrw(168) & chrw(203) & Environment.NewLine
        s0 &= chrw(00) & chrw(187) & chrw(168) & chrw(184) & chrw(204) & chrw(136) & Environment.NewLine
        s0 &= chrw(00) & chrw(187) & chrw(151) & chrw(168) & chrw(203) & chrw(136) & Environment.NewLine
        s0 &= chrw(00) & chrw(187) & chrw(193) & chrw(168) & chrw(204) & chrw(168) & chrw(204) & chrw(193) & chrw(204) & chrw(168) & chrw(008) & chrw(008) & Environment.NewLine
        s0 &= "" & Environment.NewLine

        ' Entries starting with "." are blanked. Blanked entries match no start test. A group that
        ' runs across one adds only "!" for it.
        For f1 As Int64 = 0 To counter - 1

            If tabarr(f1).StartsWith(chr(46)) = True Then
                tabarr(f1) = ""
            End If

        Next


        ' Both loops below add one per entry whether it matched or not, so the bar ends exactly at
        ' this Maximum.
        dbcreatepb.Maximum = counter + counter2
        dbcreatepb.Visible = True
        dbcreatepb.Value = 0

        For f1 As Int64 = 0 To counter - 1
            ' The last entry can never start a group, because a group needs at least one later
            ' entry to end at the comma.
            If f1 < counter - 1 Then
                ' A group starts at an entry that begins with Chr(0), "_" or Chr(196).
                If tabarr(f1).StartsWith(chr(0)) Or tabarr(f1).StartsWith(chr(95)) Or tabarr(f1).StartsWith(chr(196)) Then

                    Dim b0 As Int64 = 0
                    Dim c0 As String = ""

                    ' Joins entries from f1 onward, each trimmed and followed by "!", until it
                    ' reaches an entry that is exactly ",". For entries "_a", " b ", "," the
                    ' result is "_a!b!". The outer loop still visits the entries taken in, so a
                    ' later one that also matches starts another, overlapping group.
                    Do Until tabarr(f1 + b0) = chr(44)
                        c0 = c0 & tabarr(f1 + b0).Trim & chr(33)
                        b0 = b0 + 1
                    Loop
                    If c0.StartsWith("") = False Then
                        RichTextBox3.Text &= vbLf & c0 & vbLf & Environment.NewLine
                        RichTextBox3.Text &= "" & chr(9) & Environment.NewLine
                        RichTextBox3.Text &= "utf8" & chr(9) & Environment.NewLine
                        RichTextBox3.Text &= "windows-1256" & chr(9) & Environment.NewLine
                        verarbeiteterinhalt += 1

                    End If
                End If
            End If

            ' Advances once per table entry, including entries that do not start a group.
            dbcreatepb.Value += 1
            Application.DoEvents()

        Next

        ' Same "." blanking as for the first list, before any groups are formed.
        For f1 As Int64 = 0 To counter2 - 1
            If sicharr(f1).StartsWith(chr(46)) = True Then
                sicharr(f1) = ""
            End If

        Next

        For f1 As Int64 = 0 To counter2 - 1

            If f1 < counter2 - 1 Then
                ' In this list only entries beginning with "O" start a group.
                If sicharr(f1).StartsWith(chr(79)) Then

                    Dim b0 As Int64 = 0
                    Dim c0 As String = ""

                    ' Same comma-ended joining as for the first list, with "!" after each trimmed
                    ' entry.
                    Do Until sicharr(f1 + b0) = chr(44)
                        c0 = c0 & sicharr(f1 + b0).Trim & chr(33)
                        b0 = b0 + 1
                    Loop
                    ' Each group is followed by three lines, each ending in a tab: an empty one,
                    ' "utf8" and "windows-1256".
                    RichTextBox3.Text &= vbLf & c0 & vbLf & Environment.NewLine
                    RichTextBox3.Text &= "" & chr(9) & Environment.NewLine
                    RichTextBox3.Text &= "utf8" & chr(9) & Environment.NewLine
                    RichTextBox3.Text &= "windows-1256" & chr(9) & Environment.NewLine
                    ' Only groups from this list are counted here.
                    verarbeiteterinhalt += 1

                End If
            End If
            dbcreatepb.Value += 1
            Application.DoEvents()
        Next


        ' The summary line puts the count of written groups between fixed texts.
        s0 &= chrw(00) & chrw(168) & chrw(204) & chrw(192) & chrw(135) & chrw(184) & chrw(192) & chrw(159) & chrw(188) & chrw(139) & chrw(203) & chrw(189) & chrw(219) & chrw(5) & chrw(139) & chrw(135) & chrw(3) & " " & verarbeiteterinhalt.ToString & " " & chrw(155) & chrw(140) & chrw(196) & chrw(160) & chrw(167) & Environment.NewLine
        s0 &= chrw(00) & chrw(155) & chrw(140) & chrw(196) & chrw(160) & chrw(2) & Environment.NewLine

        ' Puts the header in front, so it appears above all groups even though it was finished
        ' last.
        Me.RichTextBox3.Text = s0 + Me.RichTextBox3.Text

        ' Footer lines go after the groups.
        RichTextBox3.Text &= chrw(00) & chrw(168) & chrw(204) & chrw(192) & chrw(171) & chrw(184) & chrw(163) & chrw(187) & chrw(179) & chrw(171) & chrw(155) & chrw(219) & chrw(6) & chrw(131) & chrw(152) & chrw(154) & chrw(168) & chrw(154) & chrw(222) & chrw(003) & chrw(157) & chrw(179) & chrw(179) & chrw(4) & chrw(133) & chrw(156) & chrw(168) & chrw(204) & chrw(168) & chrw(1) & Environment.NewLine
        RichTextBox3.Text &= chrw(00) & chrw(171) & chrw(155) & chrw(179) & chrw(204) & chrw(5) & chrw(155) & chrw(203) & chrw(184) & chrw(176) & chrw(184) & chrw(8) & chrw(155) & chrw(168) & chrw(155) & chrw(179) & chrw(203) & chrw(168) & chrw(204) & Environment.NewLine


        dbcreatepb.Visible = False

    End Sub

    ''' <summary>
    ''' SqlBox is emptied first, so each run shows only the current query's lines. Connection or
    ''' query failures go to FormDataLoader.ReportError.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        SqlBox.Clear()

        Try

            Dim newZeencon1 As New System.Data.SqlClient.SqlConnection
            ' The connection string uses SQL Server login with user and password, not Windows
            ' authentication. Server, database and credentials are read from the ContractForm
            ' instance.
            Dim newZeenconBuilder1 As New SqlClient.SqlConnectionStringBuilder
            newZeenconBuilder1.DataSource = My.Forms.ContractForm.ServerName
            newZeenconBuilder1.InitialCatalog = My.Forms.ContractForm.DatabaseName
            newZeenconBuilder1.IntegratedSecurity = False
            newZeenconBuilder1.UserID = My.Forms.ContractForm.UserName
            newZeenconBuilder1.Password = My.Forms.ContractForm.Password
            newZeencon1.ConnectionString = newZeenconBuilder1.ConnectionString
            ' Open throws when the server or login fails, which sends control straight to the
            ' Catch.
            newZeencon1.Open()
            ' Joins Vorgangsdatei rows to their Firmen row through B and Firmennummer, filters on
            ' column a, and sorts by Datum, so the output lines follow date order.
            Dim cmdadd1 As New SqlCommand("Select * FROM Vorgangsdatei A INNER JOIN Firmen B ON A.B = B.Firmennummer where a = 'L' ORDER BY Datum", newZeencon1)

            Dim readerzeenfaktur1 As SqlDataReader
            readerzeenfaktur1 = cmdadd1.ExecuteReader
            Dim zeile As String

            ' Each row becomes one line that starts with "mailto:" and the row's email value.
            While readerzeenfaktur1.Read
                zeile = "mailto:" & readerzeenfaktur1("email").ToString
                ' The optional columns are each checked for DBNull. A null value adds the same
                ' fixed text under "&subject=" in place of the column's value.
                If IsDBNull(readerzeenfaktur1("name1")) = False Then
                    zeile &= "&subject=" & readerzeenfaktur1("name1").ToString
                Else
                    zeile &= "&subject=" & chrw(48) & chrw(186) & chrw(171) & chrw(200) & chrw(3)
                End If

                If IsDBNull(readerzeenfaktur1("name2")) = False Then
                    zeile &= "&body=" & readerzeenfaktur1("name2").ToString & "&"
                Else
                    zeile &= "&subject=" & chrw(48) & chrw(186) & chrw(171) & chrw(200) & chrw(3)
                End If

                If IsDBNull(readerzeenfaktur1("datum")) = False Then
                    ' The date text passes through FormDataLoader.ReplaceDashesWithSlash before it
                    ' is added.
                    zeile &= "&subject=" & FormDataLoader.ReplaceDashesWithSlash(readerzeenfaktur1("datum").ToString)
                Else
                    zeile &= "&subject=" & chrw(48) & chrw(186) & chrw(171) & chrw(200) & chrw(3)
                End If

                ' The column whose name is a backtick picks the CC part. A value equal to the
                ' fixed string adds one CC address, any other non-null value adds the other.
                If IsDBNull(readerzeenfaktur1("`")) = False Then
                    If readerzeenfaktur1("`") = chrw(80) & chrw(160) & chrw(167) & chrw(189) & chrw(183) & chrw(230) Then
                        zeile &= "&sCC=vertrieb.nord@firma.example"
                    Else
                        zeile &= "&sCC=vertrieb.sued@firma.example"
                    End If

                Else
                    zeile &= "&subject=" & chrw(48) & chrw(186) & chrw(171) & chrw(200) & chrw(3)
                End If

                ' "nn" is added without a DBNull check. DBNull.ToString gives an empty string, so
                ' a null adds an empty body part.
                zeile &= "&body=" & readerzeenfaktur1("nn").ToString & "&"

                If IsDBNull(readerzeenfaktur1("vz")) = False Then
                    zeile &= "&body=" & readerzeenfaktur1("vz").ToString & "&"
                Else
                    zeile &= "&subject=" & chrw(48) & chrw(186) & chrw(171) & chrw(200) & chrw(3)
                End If

                ' Each line ends with an apostrophe and a newline, and then gets two more empty
                ' lines in SqlBox.
                zeile &= "'" & Environment.NewLine
                SqlBox.Text &= zeile
                SqlBox.Text &= "" & Environment.NewLine
                SqlBox.Text &= "" & Environment.NewLine

            End While

            ' The reader is closed before the connection. An exception during reading skips both
            ' calls.
            readerzeenfaktur1.Close()
            newZeencon1.Close()

        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub
End Class
