Partial Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each colour picker here works the same way. The label's BackColor holds the chosen colour,
    ''' the chart is redrawn first so the new colour shows even if the save fails, and the colour is
    ''' then written to the database as its ToArgb integer.
    ''' </summary>
    Private Sub PickSearchFontColor(sender As System.Object, e As System.EventArgs) Handles DiagramFontLabel.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        ' Cancelling the dialog leaves the label, the chart and the stored setting unchanged.
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            DiagramFontLabel.BackColor = colord.Color
            DrawChart()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                ' ToArgb returns a signed 32-bit value, so opaque red is stored as -65536. The
                ' number goes into the SQL without quotes, and because there is no WHERE clause
                ' every row of the table is updated.
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE rechnungsprogramm.dbo.diagstatistik SET schriftfarbe = " & DiagramFontLabel.BackColor.ToArgb.ToString, verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The filter handlers redraw and save only while AutoRefresh is True. Code that sets controls
    ''' itself clears the flag first, so only changes made by the user cause a redraw and a save.
    ''' </summary>
    Private Sub RefreshFilterOne(sender As System.Object, e As System.EventArgs) Handles diagsrvertraegecb.CheckStateChanged
        If AutoRefresh Then
            DrawChart()
            ' The chart is redrawn before the settings are saved, so the display follows the
            ' control even if the save reports an error.
            SaveChartSettings()
        End If
    End Sub

    Private Sub RefreshFilterTwo(sender As System.Object, e As System.EventArgs) Handles DiagramAverageCheckBox2.CheckedChanged
        If AutoRefresh Then
            DrawChart()
            SaveChartSettings()
        End If
    End Sub

    ''' <summary>
    ''' This clears the search box, then shows the print form and calls its CloseForm.
    ''' </summary>
    Private Sub ShowSummaryInvoiceReport(sender As System.Object, e As System.EventArgs) Handles diagsrdruckenbutton.Click
        ResetSearchBox()
        PrintForm.Show()
        PrintForm.CloseForm()
    End Sub

    Private Sub RefreshFilterThree(sender As System.Object, e As System.EventArgs) Handles diagsrwertecb.CheckedChanged
        If AutoRefresh Then
            DrawChart()
            SaveChartSettings()
        End If
    End Sub

    ''' <summary>
    ''' Clearing AutoRefresh first means that when this handler sets either picker, the nested
    ''' ValueChanged events return at once, and drawing and saving happen only once at the end. The
    ''' start date is rebuilt with CDate from a decoded prefix followed by its own month and year.
    ''' </summary>
    Private Sub OnVonDateChanged(sender As System.Object, e As System.EventArgs) Handles diagazvonpicker.ValueChanged

        If AutoRefresh Then
            AutoRefresh = False
            diagazvonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & diagazvonpicker.Value.Month.ToString & StringDecoder.Decode("/") & diagazvonpicker.Value.Year.ToString)
            ' If the start now lies after the end, the end is moved into the start's month: to the
            ' day before the same prefix date of the following month.
            If diagazvonpicker.Value > diagazbispicker.Value Then
                ' December is handled separately because Month + 1 would be 13, which CDate cannot
                ' parse.
                If diagazvonpicker.Value.Month = 12 Then
                    diagazbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagazvonpicker.Value.Year.ToString)
                Else
                    diagazbispicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & (diagazvonpicker.Value.Month + 1).ToString & StringDecoder.Decode("/") & diagazvonpicker.Value.Year.ToString).AddDays(-1)
                End If

            End If
            ' The span is capped at ten calendar years by comparing only the year numbers. With a
            ' start in year Y and an end in year Y+13, AddYears(10 - 13) moves the end back to
            ' Y+10.
            If diagazbispicker.Value.Year - diagazvonpicker.Value.Year > 10 Then
                diagazbispicker.Value = diagazbispicker.Value.AddYears(10 - (diagazbispicker.Value.Year - diagazvonpicker.Value.Year))
            End If
            ' Any start other than the first of January switches to monthly mode. Because
            ' AutoRefresh is still False, OnMonthRadioChanged does nothing here, and the single
            ' redraw happens below.
            If diagazvonpicker.Value.Day <> 1 Or diagazvonpicker.Value.Month <> 1 Then
                diagazmonatradio.Checked = True
            End If
            ' The flag is restored before drawing, so later user changes are handled again.
            AutoRefresh = True
            DrawDiagram()
            SaveSettingsToDatabase()
        End If

    End Sub

    ''' <summary>
    ''' The end date is always snapped into its own month: December gets the decoded constant with
    ''' the year, and other months get the day before the prefix date of the next month.
    ''' </summary>
    Private Sub OnBisDateChanged(sender As System.Object, e As System.EventArgs) Handles diagazbispicker.ValueChanged
        If AutoRefresh Then
            AutoRefresh = False
            If diagazbispicker.Value.Month = 12 Then
                diagazbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagazbispicker.Value.Year.ToString)
            Else
                diagazbispicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & (diagazbispicker.Value.Month + 1).ToString & StringDecoder.Decode("/") & diagazbispicker.Value.Year.ToString).AddDays(-1)
            End If
            ' A start that now lies after the end is pulled back to the prefix date of the end's
            ' month.
            If diagazvonpicker.Value > diagazbispicker.Value Then
                diagazvonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & diagazbispicker.Value.Month.ToString & StringDecoder.Decode("/") & diagazbispicker.Value.Year.ToString)
            End If
            ' Here the start is moved forward rather than the end back. With a start in year Y and
            ' an end in Y+12, AddYears(12 - 10) puts the start in Y+2.
            If diagazbispicker.Value.Year - diagazvonpicker.Value.Year > 10 Then
                diagazvonpicker.Value = diagazvonpicker.Value.AddYears((diagazbispicker.Value.Year - diagazvonpicker.Value.Year) - 10)
            End If
            ' AddDays(1).Day is 1 only on the last day of a month, so any end other than the last
            ' day of December forces monthly mode.
            If diagazbispicker.Value.AddDays(1).Day <> 1 Or diagazbispicker.Value.Month <> 12 Then
                diagazmonatradio.Checked = True
            End If
            AutoRefresh = True
            DrawDiagram()
            SaveSettingsToDatabase()
        End If
    End Sub

    ''' <summary>
    ''' Both radio buttons of a group raise CheckedChanged when the selection moves. The Checked
    ''' test makes only the newly selected one redraw and save.
    ''' </summary>
    Private Sub OnMonthRadioChanged(sender As System.Object, e As System.EventArgs) Handles diagazmonatradio.CheckedChanged
        If AutoRefresh Then
            If diagazmonatradio.Checked Then
                DrawDiagram()
                SaveSettingsToDatabase()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Yearly mode rebuilds both pickers from decoded constants plus each picker's own year. With
    ''' the flag cleared, the picker handlers skip their month snapping and the ten-year check, so
    ''' this date pair is kept as set.
    ''' </summary>
    Private Sub OnYearRadioChanged(sender As System.Object, e As System.EventArgs) Handles diagazjahrradio.CheckedChanged
        If AutoRefresh Then
            If diagazjahrradio.Checked Then
                AutoRefresh = False
                ' The start date is set before the end date, and only the year of each picker is
                ' kept; the month and day come from the constant.
                diagazvonpicker.Value = CDate(StringDecoder.Decode("6ĴȪ̳гԯ") & diagazvonpicker.Value.Year.ToString)
                diagazbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagazbispicker.Value.Year.ToString)
                AutoRefresh = True
                DrawDiagram()
                SaveSettingsToDatabase()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the font colour handler of the first chart, this one writes the ARGB value as a
    ''' quoted string into the diagramme table. There is no WHERE clause, so every row gets the
    ''' colour.
    ''' </summary>
    Private Sub PickPanelBackgroundColor(sender As System.Object, e As System.EventArgs) Handles diagazhintergrundlab.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            diagazhintergrundlab.BackColor = colord.Color
            DrawDiagram()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE diagramme SET azhintergrundfarbe = " & "'" & diagazhintergrundlab.BackColor.ToArgb.ToString & "'", verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The first bar colour of this chart is picked, the chart redrawn through DrawDiagram, and the
    ''' colour stored in the same unfiltered way.
    ''' </summary>
    Private Sub PickBar1Color2(sender As System.Object, e As System.EventArgs) Handles diagazbalken1lab.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            diagazbalken1lab.BackColor = colord.Color
            DrawDiagram()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE diagramme SET azbalken1farbe = " & "'" & diagazbalken1lab.BackColor.ToArgb.ToString & "'", verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the second bar colour: DrawDiagram runs before the database write, and the
    ''' write covers every row.
    ''' </summary>
    Private Sub PickBar2Color2(sender As System.Object, e As System.EventArgs) Handles diagazbalken2lab.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            diagazbalken2lab.BackColor = colord.Color
            DrawDiagram()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE diagramme SET azbalken2farbe = " & "'" & diagazbalken2lab.BackColor.ToArgb.ToString & "'", verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The text colour of this chart is stored in the same quoted form as the other colours of the
    ''' diagramme table.
    ''' </summary>
    Private Sub PickFontColor(sender As System.Object, e As System.EventArgs) Handles diagazschriftlab.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            diagazschriftlab.BackColor = colord.Color
            DrawDiagram()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE diagramme SET azschriftfarbe = " & "'" & diagazschriftlab.BackColor.ToArgb.ToString & "'", verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Handlers of this group call DrawDiagram and SaveSettingsToDatabase, the same pair the date
    ''' pickers and radios above use.
    ''' </summary>
    Private Sub OnDateFilterChanged(sender As System.Object, e As System.EventArgs) Handles DiagramAverageCheckBox.CheckedChanged
        If AutoRefresh Then
            DrawDiagram()
            SaveSettingsToDatabase()
        End If
    End Sub


    ''' <summary>
    ''' The print form is shown before PrintAndClose is called on it.
    ''' </summary>
    Private Sub ShowSubscriptionReport(sender As System.Object, e As System.EventArgs) Handles diagazdruckenbutton.Click
        ResetSearchBox()
        ChartPrintForm.Show()
        ChartPrintForm.PrintAndClose()
    End Sub

    ''' <summary>
    ''' Like the other checkboxes of this chart, a change made while AutoRefresh is False is shown
    ''' only at the next redraw.
    ''' </summary>
    Private Sub RefreshFilterFour(sender As System.Object, e As System.EventArgs) Handles DiagramCheckBox01.CheckedChanged
        If AutoRefresh Then
            DrawDiagram()
            SaveSettingsToDatabase()
        End If
    End Sub
    Private Sub RefreshFilterFive(sender As System.Object, e As System.EventArgs) Handles DiagramCheckBox02.CheckedChanged
        If AutoRefresh Then
            DrawDiagram()
            SaveSettingsToDatabase()
        End If
    End Sub

    Private Sub RefreshFilterSix(sender As System.Object, e As System.EventArgs) Handles diagazwertecb.CheckedChanged
        If AutoRefresh Then
            DrawDiagram()
            SaveSettingsToDatabase()
        End If
    End Sub


    ''' <summary>
    ''' For this chart the pickers are not snapped to month boundaries. They only keep the start at
    ''' or before the end, by copying the start into the end when the start passes it.
    ''' </summary>
    Private Sub OnCallVonPickerChanged(sender As System.Object, e As System.EventArgs) Handles diagbkvonpicker.ValueChanged
        If AutoRefresh Then
            AutoRefresh = False
            ' Because AutoRefresh is False here, setting the end picker does not run
            ' OnCallBisPickerChanged, which would otherwise redraw and save a second time.
            If diagbkvonpicker.Value > diagbkbispicker.Value Then diagbkbispicker.Value = diagbkvonpicker.Value
            AutoRefresh = True
            DrawChart2()
            SaveSettings2()
        End If
    End Sub

    ''' <summary>
    ''' This mirrors the start handler: an end earlier than the start drags the start back to the
    ''' same value.
    ''' </summary>
    Private Sub OnCallBisPickerChanged(sender As System.Object, e As System.EventArgs) Handles diagbkbispicker.ValueChanged
        If AutoRefresh Then
            AutoRefresh = False
            If diagbkvonpicker.Value > diagbkbispicker.Value Then diagbkvonpicker.Value = diagbkbispicker.Value
            AutoRefresh = True
            DrawChart2()
            SaveSettings2()
        End If
    End Sub

    ''' <summary>
    ''' This chart's colours are redrawn through DrawChart2 before being stored, so the on-screen
    ''' colour and the stored colour only differ if the update fails.
    ''' </summary>
    Private Sub PickBkBackgroundColor(sender As System.Object, e As System.EventArgs) Handles diagbkhintergrundlab.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            diagbkhintergrundlab.BackColor = colord.Color
            DrawChart2()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE diagramme SET bkhintergrundfarbe = " & "'" & diagbkhintergrundlab.BackColor.ToArgb.ToString & "'", verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The bar colour uses the same dialog, redraw and unfiltered update sequence as the background
    ''' colour above it.
    ''' </summary>
    Private Sub PickBkBar1Color(sender As System.Object, e As System.EventArgs) Handles diagbkbalken1lab.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            diagbkbalken1lab.BackColor = colord.Color
            DrawChart2()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE diagramme SET bkbalken1farbe = " & "'" & diagbkbalken1lab.BackColor.ToArgb.ToString & "'", verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The caption label's BackColor is used as the text colour of this chart and is stored as a
    ''' quoted ARGB string.
    ''' </summary>
    Private Sub PickBkFontColor(sender As System.Object, e As System.EventArgs) Handles DiagramCaptionLabel.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            DiagramCaptionLabel.BackColor = colord.Color
            DrawChart2()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE diagramme SET bkschriftfarbe = " & "'" & DiagramCaptionLabel.BackColor.ToArgb.ToString & "'", verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This clears the search box, then shows the print form for the second chart and calls
    ''' PrintAndClose on it.
    ''' </summary>
    Private Sub ShowOrderCustomerReport(sender As System.Object, e As System.EventArgs) Handles diagbkdruckenbutton.Click
        ResetSearchBox()
        ChartPrintForm3.Show()
        ChartPrintForm3.PrintAndClose()
    End Sub

    ''' <summary>
    ''' The checkboxes and the combo of this chart all use DrawChart2 with SaveSettings2, so a new
    ''' option added here must call that pair too.
    ''' </summary>
    Private Sub RefreshFilterSeven(sender As System.Object, e As System.EventArgs) Handles DiagramValuesCheckBox.CheckedChanged
        If AutoRefresh Then
            DrawChart2()
            SaveSettings2()
        End If
    End Sub
    Private Sub RefreshFilterEight(sender As System.Object, e As System.EventArgs) Handles DiagramBreedingCheckBox.CheckedChanged
        If AutoRefresh Then
            DrawChart2()
            SaveSettings2()
        End If
    End Sub
    Private Sub RefreshFilterNine(sender As System.Object, e As System.EventArgs) Handles diagbklegendecb.CheckedChanged
        If AutoRefresh Then
            DrawChart2()
            SaveSettings2()
        End If
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when code changes the index. The AutoRefresh guard keeps
    ''' such changes from redrawing while the flag is cleared.
    ''' </summary>
    Private Sub RefreshFilterTen(sender As System.Object, e As System.EventArgs) Handles CountComboBox.SelectedIndexChanged
        If AutoRefresh Then
            DrawChart2()
            SaveSettings2()
        End If
    End Sub

    ''' <summary>
    ''' For the third chart the same start/end rule applies: the other picker is dragged along, and
    ''' a single RenderDiagram and SaveDiagramSettings follow.
    ''' </summary>
    Private Sub OnBaVonChanged(sender As System.Object, e As System.EventArgs) Handles diagbavonpicker.ValueChanged
        If AutoRefresh Then
            AutoRefresh = False
            If diagbavonpicker.Value > diagbabispicker.Value Then diagbabispicker.Value = diagbavonpicker.Value
            AutoRefresh = True
            RenderDiagram()
            SaveDiagramSettings()
        End If
    End Sub

    ''' <summary>
    ''' An end set before the start copies the end into the start, so the range collapses to a
    ''' single date instead of being rejected.
    ''' </summary>
    Private Sub OnBaBisChanged(sender As System.Object, e As System.EventArgs) Handles diagbabispicker.ValueChanged
        If AutoRefresh Then
            AutoRefresh = False
            If diagbavonpicker.Value > diagbabispicker.Value Then diagbavonpicker.Value = diagbabispicker.Value
            AutoRefresh = True
            RenderDiagram()
            SaveDiagramSettings()
        End If
    End Sub

    ''' <summary>
    ''' The colours of the third chart are redrawn through RenderDiagram before the unfiltered
    ''' update of the diagramme table.
    ''' </summary>
    Private Sub PickBaBackgroundColor(sender As System.Object, e As System.EventArgs) Handles diagbahintergrundlab.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            diagbahintergrundlab.BackColor = colord.Color
            RenderDiagram()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE diagramme SET bahintergrundfarbe = " & "'" & diagbahintergrundlab.BackColor.ToArgb.ToString & "'", verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The ARGB integer is stored as text, so opaque black is saved as the string -16777216.
    ''' </summary>
    Private Sub PickBaBar1Color(sender As System.Object, e As System.EventArgs) Handles diagbabalken1lab.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            diagbabalken1lab.BackColor = colord.Color
            RenderDiagram()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE diagramme SET babalken1farbe = " & "'" & diagbabalken1lab.BackColor.ToArgb.ToString & "'", verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This handles the text colour of the third chart, with the same order of redraw, save and
    ''' ReportError on failure.
    ''' </summary>
    Private Sub PickBaFontColor(sender As System.Object, e As System.EventArgs) Handles diagbaschriftlab.Click
        Dim colord As New ColorDialog
        colord.AllowFullOpen = True
        Dim farbe As Color
        If colord.ShowDialog = Windows.Forms.DialogResult.OK Then
            diagbaschriftlab.BackColor = colord.Color
            RenderDiagram()
            Try
                Dim iid As Long = 0
                Dim verbindung As New SqlClient.SqlConnection
                Dim verbindungsstring As New SqlClient.SqlConnectionStringBuilder
                verbindungsstring.DataSource = ServerName
                verbindungsstring.InitialCatalog = DatabaseName
                verbindungsstring.IntegratedSecurity = False
                verbindungsstring.UserID = UserName
                verbindungsstring.Password = Password
                verbindung.ConnectionString = verbindungsstring.ConnectionString
                verbindung.Open()
                Dim sqlrechnung As New SqlClient.SqlCommand("UPDATE diagramme SET baschriftfarbe = " & "'" & diagbaschriftlab.BackColor.ToArgb.ToString & "'", verbindung)
                Dim dsrechnung As String = CStr(sqlrechnung.ExecuteNonQuery())
                verbindung.Close()
            Catch ex As Exception
                ReportError(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The report form is shown first, then its PrintAndClose runs.
    ''' </summary>
    Private Sub ShowOrderArticleReport(sender As System.Object, e As System.EventArgs) Handles diagbadruckenbutton.Click
        ResetSearchBox()
        ReportForm.Show()
        ReportForm.PrintAndClose()
    End Sub

    ''' <summary>
    ''' The values and legend checkboxes of the third chart redraw and save only while AutoRefresh
    ''' is set.
    ''' </summary>
    Private Sub RefreshFilterEleven(sender As System.Object, e As System.EventArgs) Handles diagbawertecb.CheckedChanged
        If AutoRefresh Then
            RenderDiagram()
            SaveDiagramSettings()
        End If
    End Sub
    Private Sub RefreshFilterTwelve(sender As System.Object, e As System.EventArgs) Handles diagbalegendecb.CheckedChanged
        If AutoRefresh Then
            RenderDiagram()
            SaveDiagramSettings()
        End If
    End Sub

    ''' <summary>
    ''' A change to the count combo is handled like the checkboxes: RenderDiagram followed by
    ''' SaveDiagramSettings.
    ''' </summary>
    Private Sub RefreshFilterThirteen(sender As System.Object, e As System.EventArgs) Handles PrimaryCountComboBox.SelectedIndexChanged
        If AutoRefresh Then
            RenderDiagram()
            SaveDiagramSettings()
        End If
    End Sub

    ''' <summary>
    ''' Of the three mode radios, only the one that becomes checked redraws. And evaluates both
    ''' operands, but the result is the same as a short-circuit test here.
    ''' </summary>
    Private Sub OnSumRadioChanged(sender As System.Object, e As System.EventArgs) Handles diagbasummeradio.CheckedChanged
        If AutoRefresh And diagbasummeradio.Checked Then
            RenderDiagram()
            SaveDiagramSettings()
        End If
    End Sub
    Private Sub OnCountRadioChanged(sender As System.Object, e As System.EventArgs) Handles PrimaryCountRadio.CheckedChanged
        If AutoRefresh And PrimaryCountRadio.Checked Then
            RenderDiagram()
            SaveDiagramSettings()
        End If
    End Sub
    Private Sub OnCountTotalRadioChanged(sender As System.Object, e As System.EventArgs) Handles diagbaanzahltotalradio.CheckedChanged
        If AutoRefresh And diagbaanzahltotalradio.Checked Then
            RenderDiagram()
            SaveDiagramSettings()
        End If
    End Sub

    ''' <summary>
    ''' Turning the filter on while the article combo is empty unchecks the box again. That raises
    ''' CheckedChanged a second time, takes the Else branch, hides the combo and redraws and saves
    ''' if AutoRefresh is set.
    ''' </summary>
    Private Sub OnArticleFilterChanged(sender As System.Object, e As System.EventArgs) Handles diagnvartikelfiltercb.CheckedChanged
        If diagnvartikelfiltercb.Checked = True And diagnvartikelnummercombo.Items.Count = 0 Then
            diagnvartikelfiltercb.Checked = False
        Else
            If diagnvartikelfiltercb.Checked = True Then
                diagnvartikelnummercombo.Visible = True
                ' A visible filter with no selection is given the first item, so the filter never
                ' runs without an article.
                If diagnvartikelnummercombo.SelectedIndex = -1 Then diagnvartikelnummercombo.SelectedIndex = 0

            Else
                diagnvartikelnummercombo.Visible = False
            End If
            ' Hiding or showing the combo happens even while AutoRefresh is False. Only the redraw
            ' and the save are guarded.
            If AutoRefresh Then
                RenderDiagram2()
                SaveDiagramSettings2()
            End If
        End If
    End Sub
End Class
