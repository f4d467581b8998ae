' Handles the check boxes, text boxes and save buttons of three chart settings groups on the
' contract form, plus the evaluation panel, its two selection grids and the filter controls of one
' evaluation page. In each settings group a check box shows or hides its value box and label.
' Leaving a value box reformats its text and redraws the group's chart through FormDataLoader.
' While AutoRefresh is True, any change also reveals the group's save button. A save button builds
' one SQL statement from the current boxes and flags, runs it over a connection opened with
' ServerName, DatabaseName, UserName and Password, and then hides itself. Selecting a row in
' either evaluation grid shows only the tab page matching the row's first cell and loads that
' page's settings.
Partial Public Class ContractForm
    Inherits Form

    ''' <summary>
    ''' Shows or hides the range value box and its label with the check box. The save button and the
    ''' chart redraw depend on AutoRefresh: while it is False, visibility still follows the check
    ''' box, but nothing is marked as changed and the chart is left as it is.
    ''' </summary>
    Private Sub OnSection13CheckedChanged(sender As Object, e As EventArgs) Handles RangeCheckBox13.CheckedChanged
        If RangeCheckBox13.Checked = True Then
            RangeTextBox13.Visible = True
            dvrglabel13.Visible = True
        Else
            RangeTextBox13.Visible = False
            dvrglabel13.Visible = False
        End If
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
            FormDataLoader.DrawDvrgCharts()
        End If
    End Sub

    ''' <summary>
    ''' Any edit of the range text marks the group as unsaved while AutoRefresh is True. The chart
    ''' is not redrawn on each keystroke, only when the box is left.
    ''' </summary>
    Private Sub ShowSection13SaveButton(sender As Object, e As EventArgs) Handles RangeTextBox13.TextChanged
        If AutoRefresh = True Then
            dvrgspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' On leaving, the text is rewritten by FormatFixedLengthCode with the arguments 5 and 2, and
    ''' the chart is redrawn whatever AutoRefresh is. Writing Text back raises TextChanged when the
    ''' formatted value differs, so the save button can appear from this step as well.
    ''' </summary>
    Private Sub FormatSection13Text(sender As Object, e As EventArgs) Handles RangeTextBox13.Leave
        RangeTextBox13.Text = FormDataLoader.FormatFixedLengthCode(RangeTextBox13.Text, 5, 2)
        FormDataLoader.DrawDvrgCharts()
    End Sub

    ''' <summary>
    ''' The measure group follows the range group's pattern. MeasureCheckBox1, 2 and 6 each toggle
    ''' their own box and label; under AutoRefresh they also show dvmspeichernbutton and redraw
    ''' through DrawDvmChart.
    ''' </summary>
    Private Sub OnSection1CheckedChanged(sender As Object, e As EventArgs) Handles MeasureCheckBox1.CheckedChanged
        If MeasureCheckBox1.Checked = True Then
            MeasureTextBox1.Visible = True
            dvmlabel1.Visible = True
        Else
            MeasureTextBox1.Visible = False
            dvmlabel1.Visible = False
        End If
        If AutoRefresh = True Then
            dvmspeichernbutton.Visible = True
            FormDataLoader.DrawDvmChart()
        End If
    End Sub

    ''' <summary>
    ''' Second measure box, with the same visibility and AutoRefresh rules as the first.
    ''' </summary>
    Private Sub OnSection2CheckedChanged(sender As Object, e As EventArgs) Handles MeasureCheckBox2.CheckedChanged
        If MeasureCheckBox2.Checked = True Then
            MeasureTextBox2.Visible = True
            dvmlabel2.Visible = True
        Else
            MeasureTextBox2.Visible = False
            dvmlabel2.Visible = False
        End If
        If AutoRefresh = True Then
            dvmspeichernbutton.Visible = True
            FormDataLoader.DrawDvmChart()
        End If
    End Sub

    ''' <summary>
    ''' Sixth measure box. MeasureTextBox7 has no check box handler in this file, so nothing here
    ''' changes its visibility.
    ''' </summary>
    Private Sub OnSection6CheckedChanged(sender As Object, e As EventArgs) Handles MeasureCheckBox6.CheckedChanged
        If MeasureCheckBox6.Checked = True Then
            MeasureTextBox6.Visible = True
            dvmlabel6.Visible = True
        Else
            MeasureTextBox6.Visible = False
            dvmlabel6.Visible = False
        End If
        If AutoRefresh = True Then
            dvmspeichernbutton.Visible = True
            FormDataLoader.DrawDvmChart()
        End If
    End Sub

    ''' <summary>
    ''' The four measure TextChanged handlers only reveal the save button under AutoRefresh. They
    ''' neither format the text nor redraw the chart.
    ''' </summary>
    Private Sub ShowDvmSaveButton1(sender As Object, e As EventArgs) Handles MeasureTextBox1.TextChanged
        If AutoRefresh = True Then
            dvmspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDvmSaveButton2(sender As Object, e As EventArgs) Handles MeasureTextBox2.TextChanged
        If AutoRefresh = True Then
            dvmspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDvmSaveButton3(sender As Object, e As EventArgs) Handles MeasureTextBox6.TextChanged
        If AutoRefresh = True Then
            dvmspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDvmSaveButton4(sender As Object, e As EventArgs) Handles MeasureTextBox7.TextChanged
        If AutoRefresh = True Then
            dvmspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving a measure box formats its text with the same 5 and 2 arguments as the range box and
    ''' redraws the measure chart, independent of AutoRefresh.
    ''' </summary>
    Private Sub FormatDvmText1(sender As Object, e As EventArgs) Handles MeasureTextBox1.Leave
        MeasureTextBox1.Text = FormDataLoader.FormatFixedLengthCode(MeasureTextBox1.Text, 5, 2)
        FormDataLoader.DrawDvmChart()
    End Sub

    Private Sub FormatDvmText2(sender As Object, e As EventArgs) Handles MeasureTextBox2.Leave
        MeasureTextBox2.Text = FormDataLoader.FormatFixedLengthCode(MeasureTextBox2.Text, 5, 2)
        FormDataLoader.DrawDvmChart()
    End Sub

    Private Sub FormatDvmText6(sender As Object, e As EventArgs) Handles MeasureTextBox6.Leave
        MeasureTextBox6.Text = FormDataLoader.FormatFixedLengthCode(MeasureTextBox6.Text, 5, 2)
        FormDataLoader.DrawDvmChart()
    End Sub

    ''' <summary>
    ''' The seventh measure box is formatted and redrawn like the others, although no check box
    ''' controls it here.
    ''' </summary>
    Private Sub FormatDvmText7(sender As Object, e As EventArgs) Handles MeasureTextBox7.Leave
        MeasureTextBox7.Text = FormDataLoader.FormatFixedLengthCode(MeasureTextBox7.Text, 5, 2)
        FormDataLoader.DrawDvmChart()
    End Sub

    ''' <summary>
    ''' Writes the current measure settings with one statement. ResetSearchBox runs before the Try
    ''' block, so a failure there is not passed to ReportError.
    ''' </summary>
    Private Sub SaveDvmRecord(sender As Object, e As EventArgs) Handles dvmspeichernbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim objConnection As New SqlClient.SqlConnection
            Dim objStringBuilder As New SqlClient.SqlConnectionStringBuilder
            Dim SQL As String = StringDecoder.Decode("bAfyLNE0CYbjBk7nQRNVp4RnNmjO/C1yZRmquZyh3lwrP6KGZLX9+c2sxrOYQsd7c2oAOJqcNO7lsFTiG5xZkSNLbjKMokFCAwu2q0A0FNeWihvbnU9Bq3hyDGbmk4gnfct+dszCgn72JdfL7OiEGtK8T1i7/vDd728HmY8KMsJOkBKq2bS6PRgKyABBJ/tt7J7IfsE2")
            ' IntegratedSecurity is False, so the connection logs in with the form's stored
            ' UserName and Password instead of the Windows account.
            objStringBuilder.DataSource = ServerName
            objStringBuilder.InitialCatalog = DatabaseName
            objStringBuilder.IntegratedSecurity = False
            objStringBuilder.UserID = UserName
            objStringBuilder.Password = Password
            objConnection.ConnectionString = objStringBuilder.ConnectionString
            objConnection.Open()
            ' The statement text starts from a decoded prefix. Each following line appends a
            ' decoded separator and one box's text, with dashes turned into slashes by
            ' ReplaceDashesWithSlash. The order is fixed as boxes 1, 2, 6, 7 and then the flags,
            ' so reordering these lines changes which value lands where in the statement.
            SQL = StringDecoder.Decode("DPhf+TB7BVX0u+ZZXAob/vJhfr3qiAJ1QghpCmim0rCQ3gmt8QqnzrF1lGEicMqZCZRfsJ8WiI7gu1jJ738/bH3yHCaNsQL54kTEt6JIGcOBpb1QjS70xdtksvwAqRV4syMfraYDQcdXExbcbmbJrHYqUhLPh/7e1zdHIfG9H0T4mefgTSb3tJm98YclYVi9jkECFK9aqLkyq+8Pr93E7anV/9x0g5BpG4ztthFreVC85YTjk+PZTT2awbCsOL5BiH1B3QPLAXVG6whguutRFMuWynn8WQ0ov5KNt/7GhaaLUu0GgHqL1Ha19GWYuARkqUPtMWCIxk9Jn1sijWPdaeQJ3X+ah8ms0Dr9SmVolasP2Ulkdnh4mOctDck8uA76HywaCdX+TO/9lUXiSON9Xu9NKaVX7FyMmOilSVifKiUHinqgfIQpE6imCsri4ktr7+4wva3GM5bVRc+ta6jd9vkhKPKnUg6p/yau4lDzI4TTjk+PZTo9v4B6m2TXqG5PSyrYT8Fs12cbT9UjGqu41Na0PDvEJA==")
            SQL = SQL & StringDecoder.Decode("gĳȼ") & FormDataLoader.ReplaceDashesWithSlash(MeasureTextBox1.Text)
            SQL = SQL & StringDecoder.Decode("(ŧȰ̼") & FormDataLoader.ReplaceDashesWithSlash(MeasureTextBox2.Text)
            SQL = SQL & StringDecoder.Decode("(ŧȴ̼") & FormDataLoader.ReplaceDashesWithSlash(MeasureTextBox6.Text)
            SQL = SQL & StringDecoder.Decode("(ŧȵ̼") & FormDataLoader.ReplaceDashesWithSlash(MeasureTextBox7.Text)
            ' Each check box adds 1 when checked and 0 otherwise, followed by a comma. For
            ' example, with boxes 1 and 6 checked and box 2 unchecked, the tail reads "1,0,1,1)"
            ' once the closing value is added.
            If MeasureCheckBox1.Checked = True Then
                SQL = SQL & "1,"
            Else
                SQL = SQL & "0,"
            End If
            If MeasureCheckBox2.Checked = True Then
                SQL = SQL & "1,"
            Else
                SQL = SQL & "0,"
            End If
            If MeasureCheckBox6.Checked = True Then
                SQL = SQL & "1,"
            Else
                SQL = SQL & "0,"
            End If
            ' The list always ends with a constant 1 and the closing parenthesis. Four text values
            ' are therefore followed by four numeric values, only three of which are read from
            ' check boxes.
            SQL = SQL & "1)"
            ' The command runs on the connection opened above. The button is hidden only after the
            ' statement returns, so on any exception the button stays visible and the exception
            ' goes to ReportError.
            Dim objCmd1 As New SqlClient.SqlCommand(SQL, objConnection)
            SQL = objCmd1.ExecuteNonQuery
            objConnection.Close()
            dvmspeichernbutton.Visible = False
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The average group repeats the pattern with AverageCheckBox1 to 6, each toggling its own box
    ''' and label. Under AutoRefresh they show dvagvspeichernbutton and redraw through
    ''' DrawDvagvChart.
    ''' </summary>
    Private Sub OnDvagSection1CheckedChanged(sender As Object, e As EventArgs) Handles AverageCheckBox1.CheckedChanged
        If AverageCheckBox1.Checked = True Then
            AverageTextBox1.Visible = True
            dvagvlabel1.Visible = True
        Else
            AverageTextBox1.Visible = False
            dvagvlabel1.Visible = False
        End If
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
            FormDataLoader.DrawDvagvChart()
        End If
    End Sub

    ''' <summary>
    ''' Second average box, handled exactly like the first.
    ''' </summary>
    Private Sub OnDvagSection2CheckedChanged(sender As Object, e As EventArgs) Handles AverageCheckBox2.CheckedChanged
        If AverageCheckBox2.Checked = True Then
            AverageTextBox2.Visible = True
            dvagvlabel2.Visible = True
        Else
            AverageTextBox2.Visible = False
            dvagvlabel2.Visible = False
        End If
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
            FormDataLoader.DrawDvagvChart()
        End If
    End Sub

    ''' <summary>
    ''' Third average box, same rules.
    ''' </summary>
    Private Sub OnDvagSection3CheckedChanged(sender As Object, e As EventArgs) Handles AverageCheckBox3.CheckedChanged
        If AverageCheckBox3.Checked = True Then
            AverageTextBox3.Visible = True
            dvagvlabel3.Visible = True
        Else
            AverageTextBox3.Visible = False
            dvagvlabel3.Visible = False
        End If
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
            FormDataLoader.DrawDvagvChart()
        End If
    End Sub

    ''' <summary>
    ''' Fourth average box, same rules.
    ''' </summary>
    Private Sub OnDvagSection4CheckedChanged(sender As Object, e As EventArgs) Handles AverageCheckBox4.CheckedChanged
        If AverageCheckBox4.Checked = True Then
            AverageTextBox4.Visible = True
            dvagvlabel4.Visible = True
        Else
            AverageTextBox4.Visible = False
            dvagvlabel4.Visible = False
        End If
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
            FormDataLoader.DrawDvagvChart()
        End If
    End Sub

    ''' <summary>
    ''' Fifth average box, same rules.
    ''' </summary>
    Private Sub OnDvagSection5CheckedChanged(sender As Object, e As EventArgs) Handles AverageCheckBox5.CheckedChanged
        If AverageCheckBox5.Checked = True Then
            AverageTextBox5.Visible = True
            dvagvlabel5.Visible = True
        Else
            AverageTextBox5.Visible = False
            dvagvlabel5.Visible = False
        End If
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
            FormDataLoader.DrawDvagvChart()
        End If
    End Sub

    ''' <summary>
    ''' Sixth average box. It is the last one with a check box; AverageTextBox7 is not toggled
    ''' anywhere in this file.
    ''' </summary>
    Private Sub OnDvagSection6CheckedChanged(sender As Object, e As EventArgs) Handles AverageCheckBox6.CheckedChanged
        If AverageCheckBox6.Checked = True Then
            AverageTextBox6.Visible = True
            dvagvlabel6.Visible = True
        Else
            AverageTextBox6.Visible = False
            dvagvlabel6.Visible = False
        End If
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
            FormDataLoader.DrawDvagvChart()
        End If
    End Sub

    ''' <summary>
    ''' There are seven TextChanged handlers, one per average box including the seventh. Each only
    ''' shows the save button while AutoRefresh is True.
    ''' </summary>
    Private Sub ShowDvagSaveButton1(sender As Object, e As EventArgs) Handles AverageTextBox1.TextChanged
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDvagSaveButton2(sender As Object, e As EventArgs) Handles AverageTextBox2.TextChanged
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDvagSaveButton3(sender As Object, e As EventArgs) Handles AverageTextBox3.TextChanged
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDvagSaveButton4(sender As Object, e As EventArgs) Handles AverageTextBox4.TextChanged
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDvagSaveButton5(sender As Object, e As EventArgs) Handles AverageTextBox5.TextChanged
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDvagSaveButton6(sender As Object, e As EventArgs) Handles AverageTextBox6.TextChanged
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub ShowDvagSaveButton7(sender As Object, e As EventArgs) Handles AverageTextBox7.TextChanged
        If AutoRefresh = True Then
            dvagvspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving an average box applies the same 5 and 2 formatting and redraws the average chart
    ''' regardless of AutoRefresh. The same holds for the six handlers that follow.
    ''' </summary>
    Private Sub FormatDvagText1(sender As Object, e As EventArgs) Handles AverageTextBox1.Leave
        AverageTextBox1.Text = FormDataLoader.FormatFixedLengthCode(AverageTextBox1.Text, 5, 2)
        FormDataLoader.DrawDvagvChart()
    End Sub

    Private Sub FormatDvagText2(sender As Object, e As EventArgs) Handles AverageTextBox2.Leave
        AverageTextBox2.Text = FormDataLoader.FormatFixedLengthCode(AverageTextBox2.Text, 5, 2)
        FormDataLoader.DrawDvagvChart()
    End Sub

    Private Sub FormatDvagText3(sender As Object, e As EventArgs) Handles AverageTextBox3.Leave
        AverageTextBox3.Text = FormDataLoader.FormatFixedLengthCode(AverageTextBox3.Text, 5, 2)
        FormDataLoader.DrawDvagvChart()
    End Sub

    Private Sub FormatDvagText4(sender As Object, e As EventArgs) Handles AverageTextBox4.Leave
        AverageTextBox4.Text = FormDataLoader.FormatFixedLengthCode(AverageTextBox4.Text, 5, 2)
        FormDataLoader.DrawDvagvChart()
    End Sub

    Private Sub FormatDvagText5(sender As Object, e As EventArgs) Handles AverageTextBox5.Leave
        AverageTextBox5.Text = FormDataLoader.FormatFixedLengthCode(AverageTextBox5.Text, 5, 2)
        FormDataLoader.DrawDvagvChart()
    End Sub

    Private Sub FormatDvagText6(sender As Object, e As EventArgs) Handles AverageTextBox6.Leave
        AverageTextBox6.Text = FormDataLoader.FormatFixedLengthCode(AverageTextBox6.Text, 5, 2)
        FormDataLoader.DrawDvagvChart()
    End Sub

    Private Sub FormatDvagText7(sender As Object, e As EventArgs) Handles AverageTextBox7.Leave
        AverageTextBox7.Text = FormDataLoader.FormatFixedLengthCode(AverageTextBox7.Text, 5, 2)
        FormDataLoader.DrawDvagvChart()
    End Sub

    ''' <summary>
    ''' Saves the average settings the same way SaveDvmRecord saves the measure settings, but with
    ''' seven text values and seven numeric values.
    ''' </summary>
    Private Sub SaveDvagRecord(sender As Object, e As EventArgs) Handles dvagvspeichernbutton.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim objConnection As New SqlClient.SqlConnection
            Dim objStringBuilder As New SqlClient.SqlConnectionStringBuilder
            Dim SQL As String = StringDecoder.Decode("bAfyLNE0CYbjBk7nQRNVp4RnNmjO/C1yZRmquZyh3lwrP6KGZLX9+c2sxrOYQsd7c2oAOJqcNO7lsFTiG5xZkSNLbjKMokFCAwu2q0A0FNeWihvbnU9Bq3hyDGbmk4gnfct+dszCgn72JdfL7OiEGtK8T1i7/vDd728HmY8KMsJOkBKq2bS6PRgKyABBJ/tt7J7IfsE2")
            objStringBuilder.DataSource = ServerName
            objStringBuilder.InitialCatalog = DatabaseName
            objStringBuilder.IntegratedSecurity = False
            objStringBuilder.UserID = UserName
            objStringBuilder.Password = Password
            objConnection.ConnectionString = objStringBuilder.ConnectionString
            objConnection.Open()
            SQL = StringDecoder.Decode("DPhf+TB7BVX0u+ZZXAob/vJhfr3qiAJ1QghpCmim0rCQ3gmt8QqnzrF1lGEicMqZCZRfsJ8WiI7gu1jJ738/bH3yHCaNsQL54kTEt6JIGcOBpb1QjS70xdtksvwAqRV4syMfraYDQcdXExbcbmbJrHYqUhLPh/7e1zdHIfG9H0T4mefgTSb3tJm98YclYVi9jkECFK9aqLkyq+8Pr93E7anV/9x0g5BpG4ztthFreVC85YTjk+PZTT2awbCsOL5BiH1B3QPLAXVG6whguutRFMuWynn8WQ0ov5KNt/7GhaaLUu0GgHqL1Ha19GWYuARkqUPtMWCIxk9Jn1sijWPdaeQJ3X+ah8ms0Dr9SmVolasP2Ulkdnh4mOctDck8uA76HywaCdX+TO/9lUXiSON9Xu9NKaVX7FyMmOilSVifKiUHinqgfIQpE6imCsri4ktr7+4wva3GM5bVRc+ta6jd9vkhKPKnUg6p/yau4lDzI4TTjk+PZTo9v4B6m2TXqG5PSyrYT8Fs12cbT9UjGqu41Na0PDvEJA==")
            ' Text values are appended in box order 1 to 7, each after its own decoded separator.
            ' This order is part of the statement's value layout.
            SQL = SQL & StringDecoder.Decode("gĳȼ") & FormDataLoader.ReplaceDashesWithSlash(AverageTextBox1.Text)
            SQL = SQL & StringDecoder.Decode("(ŧȰ̼") & FormDataLoader.ReplaceDashesWithSlash(AverageTextBox2.Text)
            SQL = SQL & StringDecoder.Decode("(ŧȱ̼") & FormDataLoader.ReplaceDashesWithSlash(AverageTextBox3.Text)
            SQL = SQL & StringDecoder.Decode("(ŧȶ̼") & FormDataLoader.ReplaceDashesWithSlash(AverageTextBox4.Text)
            SQL = SQL & StringDecoder.Decode("(ŧȷ̼") & FormDataLoader.ReplaceDashesWithSlash(AverageTextBox5.Text)
            SQL = SQL & StringDecoder.Decode("(ŧȴ̼") & FormDataLoader.ReplaceDashesWithSlash(AverageTextBox6.Text)
            SQL = SQL & StringDecoder.Decode("(ŧȵ̼") & FormDataLoader.ReplaceDashesWithSlash(AverageTextBox7.Text)
            ' Six check box flags follow in order 1 to 6. For example, with all six checked the
            ' tail becomes "1,1,1,1,1,1,1)" after the constant closing value.
            If AverageCheckBox1.Checked = True Then
                SQL = SQL & "1,"
            Else
                SQL = SQL & "0,"
            End If
            If AverageCheckBox2.Checked = True Then
                SQL = SQL & "1,"
            Else
                SQL = SQL & "0,"
            End If
            If AverageCheckBox3.Checked = True Then
                SQL = SQL & "1,"
            Else
                SQL = SQL & "0,"
            End If
            If AverageCheckBox4.Checked = True Then
                SQL = SQL & "1,"
            Else
                SQL = SQL & "0,"
            End If
            If AverageCheckBox5.Checked = True Then
                SQL = SQL & "1,"
            Else
                SQL = SQL & "0,"
            End If
            If AverageCheckBox6.Checked = True Then
                SQL = SQL & "1,"
            Else
                SQL = SQL & "0,"
            End If

            SQL = SQL & "1)"
            Dim objCmd1 As New SqlClient.SqlCommand(SQL, objConnection)
            SQL = objCmd1.ExecuteNonQuery
            objConnection.Close()
            ' As in the measure save, the button is hidden only after a successful run, so a
            ' failed save leaves it visible.
            dvagvspeichernbutton.Visible = False
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the evaluation panel and calls EnableRibbon. Nothing in the panel is reset here, so
    ''' its grids keep their selection and values for the next time it is shown.
    ''' </summary>
    Private Sub CloseEvaluationPanel(sender As Object, e As EventArgs) Handles ButtonSpecHeaderGroup7.Click
        auswertungspanel.Visible = False
        EnableRibbon()
    End Sub

    ''' <summary>
    ''' Both tab pages are hidden first, so at most one is ever visible. With zero or several
    ''' selected rows both stay hidden. The first entry of SelectedCells is compared with two
    ''' decoded codes, and a value matching neither also leaves both hidden.
    ''' </summary>
    Private Sub OnEvaluationGridSelectionChanged(sender As Object, e As EventArgs) Handles auswertungenlistengrid.SelectionChanged
        ArticleTabPage2.Visible = False
        ArticleTabPageTwo.Visible = False
        If auswertungenlistengrid.SelectedRows.Count = 1 Then
            If auswertungenlistengrid.SelectedCells(0).Value = StringDecoder.Decode("0") Then
                ArticleTabPage2.Visible = True
            End If
            If auswertungenlistengrid.SelectedCells(0).Value = StringDecoder.Decode("3") Then
                ArticleTabPageTwo.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the evaluation grid handler but over seven pages. Every page is hidden first;
    ''' then the code in the first selected cell shows at most one page and calls that page's
    ''' loader.
    ''' </summary>
    Private Sub OnDiagramGridSelectionChanged(sender As Object, e As EventArgs) Handles auswertungendiagrammgrid.SelectionChanged
        SummaryPage.Visible = False
        DetailPage.Visible = False
        DetailPage03.Visible = False
        CountTabPage.Visible = False
        CustomerTabPage.Visible = False
        ArticleTabPage.Visible = False
        DiagnosisTabPage.Visible = False
        If auswertungendiagrammgrid.SelectedRows.Count = 1 Then
            If auswertungendiagrammgrid.SelectedCells(0).Value = StringDecoder.Decode("0") Then
                SummaryPage.Visible = True
                ' The Summary, Detail and Customer pages each give both of their labels the same
                ' text: a decoded prefix, character 216 and a decoded suffix. The labels are set
                ' before the loader runs.
                KryptonLabel122.Text = StringDecoder.Decode("lkfijZAaYtS9nobhOH9hOw==") & Chr(216) & StringDecoder.Decode("""Ļ")
                KryptonLabel264.Text = StringDecoder.Decode("lkfijZAaYtS9nobhOH9hOw==") & Chr(216) & StringDecoder.Decode("""Ļ")
                FormDataLoader.LoadChartSettings()
            End If
            If auswertungendiagrammgrid.SelectedCells(0).Value = StringDecoder.Decode("3") Then
                DetailPage.Visible = True
                KryptonLabel286.Text = StringDecoder.Decode("lkfijZAaYtS9nobhOH9hOw==") & Chr(216) & StringDecoder.Decode("""Ļ")
                KryptonLabel279.Text = StringDecoder.Decode("lkfijZAaYtS9nobhOH9hOw==") & Chr(216) & StringDecoder.Decode("""Ļ")
                FormDataLoader.LoadSettingsFromDatabase2()
            End If
            If auswertungendiagrammgrid.SelectedCells(0).Value = StringDecoder.Decode("2") Then
                DetailPage03.Visible = True
                ' The breeding check box is shown only when ContractMode is 1. It is hidden again
                ' each time this page is selected under any other mode.
                If ContractMode = 1 Then
                    DiagramBreedingCheckBox.Visible = True
                Else
                    DiagramBreedingCheckBox.Visible = False
                End If
                FormDataLoader.LoadChartSettings2()
            End If
            If auswertungendiagrammgrid.SelectedCells(0).Value = StringDecoder.Decode("5") Then
                CountTabPage.Visible = True
                FormDataLoader.LoadSettings()
            End If
            If auswertungendiagrammgrid.SelectedCells(0).Value = StringDecoder.Decode("4") Then
                CustomerTabPage.Visible = True
                KryptonLabel26.Text = StringDecoder.Decode("lkfijZAaYtS9nobhOH9hOw==") & Chr(216) & StringDecoder.Decode("""Ļ")
                KryptonLabel3.Text = StringDecoder.Decode("lkfijZAaYtS9nobhOH9hOw==") & Chr(216) & StringDecoder.Decode("""Ļ")
                FormDataLoader.LoadDiagramSettings()
            End If
            If auswertungendiagrammgrid.SelectedCells(0).Value = StringDecoder.Decode("7") Then
                ArticleTabPage.Visible = True
                FormDataLoader.LoadFormState()
            End If
            If auswertungendiagrammgrid.SelectedCells(0).Value = StringDecoder.Decode("6") Then
                DiagnosisTabPage.Visible = True
                FormDataLoader.LoadFormSettings()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The article filter and the article group filter exclude each other. Checking this box
    ''' unchecks the group filter, whose handler then hides GroupFilterGroup. Unchecking this box
    ''' only hides its own group and leaves the other box untouched, so the two handlers never call
    ''' each other in a loop.
    ''' </summary>
    Private Sub OnArticleFilterCheckedChanged(sender As Object, e As EventArgs) Handles bdrlartikelfiltercb.CheckedChanged
        If bdrlartikelfiltercb.Checked = True Then
            bdrlagroup.Visible = True
            bdrlartikelgruppenfiltercb.Checked = False
        Else
            bdrlagroup.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The start date picker is visible only while the From box is checked.
    ''' </summary>
    Private Sub OnVonCheckedChanged(sender As Object, e As EventArgs) Handles FromCheckBox.CheckedChanged
        If FromCheckBox.Checked = True Then
            bdrlvonpicker.Visible = True
        Else
            bdrlvonpicker.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The end date picker is visible only while the To box is checked.
    ''' </summary>
    Private Sub OnBisCheckedChanged(sender As Object, e As EventArgs) Handles ToCheckBox.CheckedChanged
        If ToCheckBox.Checked = True Then
            bdrlbispicker.Visible = True
        Else
            bdrlbispicker.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' All four dunning level radio buttons are shown or hidden together. Their Checked states are
    ''' not changed when they are hidden.
    ''' </summary>
    Private Sub OnMahnstufeCheckedChanged(sender As Object, e As EventArgs) Handles DunningLevelCheckBox.CheckedChanged
        If DunningLevelCheckBox.Checked = True Then
            DunningLevel0Radio.Visible = True
            DunningLevel1Radio.Visible = True
            DunningLevel3Radio.Visible = True
            DunningLevel2Radio.Visible = True
        Else
            DunningLevel0Radio.Visible = False
            DunningLevel1Radio.Visible = False
            DunningLevel3Radio.Visible = False
            DunningLevel2Radio.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Flips the value in column 1 of each selected bdrlagrid row with Not. For a Boolean cell,
    ''' True becomes False and False becomes True. Unselected rows are left unchanged.
    ''' </summary>
    Private Sub InvertArticleGridSelection(sender As Object, e As EventArgs) Handles KryptonButton23.Click
        FormDataLoader.ResetSearchBox()
        For Each COMR As DataGridViewRow In bdrlagrid.SelectedRows
            COMR.Cells(1).Value = Not COMR.Cells(1).Value
        Next
    End Sub

    ''' <summary>
    ''' Mirror of the article filter handler. Checking this box unchecks the article filter, which
    ''' then hides bdrlagroup.
    ''' </summary>
    Private Sub OnArticleGroupFilterCheckedChanged(sender As Object, e As EventArgs) Handles bdrlartikelgruppenfiltercb.CheckedChanged
        If bdrlartikelgruppenfiltercb.Checked = True Then
            GroupFilterGroup.Visible = True
            bdrlartikelfiltercb.Checked = False
        Else
            GroupFilterGroup.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same inversion as for bdrlagrid, applied to column 1 of the selected ArticleGroupGrid rows.
    ''' ResetSearchBox again runs first.
    ''' </summary>
    Private Sub InvertGroupGridSelection(sender As Object, e As EventArgs) Handles KryptonButton26.Click
        FormDataLoader.ResetSearchBox()
        For Each COMR As DataGridViewRow In ArticleGroupGrid.SelectedRows
            COMR.Cells(1).Value = Not COMR.Cells(1).Value
        Next
    End Sub

End Class
