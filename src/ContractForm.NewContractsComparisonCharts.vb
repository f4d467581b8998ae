' Event handlers for three chart panels on the form. Each panel has from and to date pickers,
' month and year radios, option controls and color labels. The new-contracts panel draws through
' RenderDiagram2 and saves through SaveDiagramSettings2. The diagav panel uses DrawInvoiceChart
' and SaveFormSettings, and the diagava panel uses DrawArticleChart and SaveReportSettings; every
' handler draws first and saves second. The shared AutoRefresh flag is cleared while a handler
' adjusts other controls, so the events those changes raise do nothing, and is set back before the
' single draw.
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Snaps a new from value, moves the to picker when the from value is now later or the years
    ''' are more than ten apart, switches to the month radio for a partial year, then draws and
    ''' saves once.
    ''' </summary>
    Private Sub NewContractsFromChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvvonpicker.ValueChanged
        ' AutoRefresh is False while another handler is adjusting pickers or radios, so when this
        ' runs as one of those nested events it does nothing.
        If AutoRefresh Then
            ' Cleared before any assignment: each Value set below raises ValueChanged on the
            ' picker it touches, and the radio set below raises CheckedChanged. With the flag
            ' False, those handlers skip their own work.
            AutoRefresh = False
            ' The value is rebuilt from a decoded prefix, the picker's month and year, and a
            ' decoded separator, then parsed by CDate, so the day the user chose is replaced.
            ' CDate parses with the current culture and throws on text it cannot read.
            diagnvvonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & diagnvvonpicker.Value.Month.ToString & StringDecoder.Decode("/") & diagnvvonpicker.Value.Year.ToString)
            ' The to picker is moved only when the normalized from value lies after it; otherwise
            ' the user's to value stays.
            If diagnvvonpicker.Value > diagnvbispicker.Value Then
                ' Month 12 needs its own branch because adding one to it would put 13 into the
                ' parsed text.
                If diagnvvonpicker.Value.Month = 12 Then
                    ' For December the to value comes from a separate decoded prefix with only the
                    ' year.
                    diagnvbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagnvvonpicker.Value.Year.ToString)
                Else
                    ' For months 1 to 11 the text is built for the following month of the same
                    ' year, and CDate's result is moved back one day. With a from month of 4, the
                    ' string uses 5 and the day before that date becomes the to value.
                    diagnvbispicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & (diagnvvonpicker.Value.Month + 1).ToString & StringDecoder.Decode("/") & diagnvvonpicker.Value.Year.ToString).AddDays(-1)
                End If
            End If
            ' Only the year parts are compared, and the to date is moved back to ten years after
            ' the from year. With a from year of Y and a to year of Y + 11, the to date moves to Y + 10.
            If diagnvbispicker.Value.Year - diagnvvonpicker.Value.Year > 10 Then
                diagnvbispicker.Value = diagnvbispicker.Value.AddYears(10 - (diagnvbispicker.Value.Year - diagnvvonpicker.Value.Year))
            End If
            ' The year radio is left alone only when the from value is day 1 of month 1; any other
            ' day or month switches to monthly grouping.
            If diagnvvonpicker.Value.Day <> 1 Or diagnvvonpicker.Value.Month <> 1 Then
                ' Because AutoRefresh is False, the month radio's own handler does not draw here;
                ' the single draw comes below.
                diagnvmonatradio.Checked = True
            End If
            ' Restored before drawing so later user edits are handled again. If a CDate above
            ' throws, this line is not reached and AutoRefresh stays False.
            AutoRefresh = True

            ' Called once, after all picker and radio adjustments, so the chart is drawn from the
            ' final range rather than an intermediate one.
            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()

        End If
    End Sub

    ''' <summary>
    ''' Snaps a new to value, pulls the from picker back when it is now later, clamps the span from
    ''' the from side, chooses the month radio for a partial year, then draws and saves once.
    ''' </summary>
    Private Sub NewContractsToChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvbispicker.ValueChanged
        If AutoRefresh Then
            AutoRefresh = False
            ' Same December split as in the from handler, since month + 1 would give 13 in the
            ' parsed text.
            If diagnvbispicker.Value.Month = 12 Then
                diagnvbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagnvbispicker.Value.Year.ToString)
            Else
                ' With a to month of 7, the text uses 8 and CDate's result is moved back one day.
                diagnvbispicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & (diagnvbispicker.Value.Month + 1).ToString & StringDecoder.Decode("/") & diagnvbispicker.Value.Year.ToString).AddDays(-1)
            End If
            ' Here the from end follows the to end: it gets the decoded prefix with the to
            ' picker's month and year, so both ends then share that month and year.
            If diagnvvonpicker.Value > diagnvbispicker.Value Then
                diagnvvonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & diagnvbispicker.Value.Month.ToString & StringDecoder.Decode("/") & diagnvbispicker.Value.Year.ToString)
            End If
            ' With a from year of Y and a to year of Y + 12, the difference 12 exceeds 10, and
            ' AddYears(2) lifts the from year to Y + 2.
            If diagnvbispicker.Value.Year - diagnvvonpicker.Value.Year > 10 Then
                ' Mirrors the from handler, except that the from end moves forward to ten years
                ' before the to year instead of the to end moving back.
                diagnvvonpicker.Value = diagnvvonpicker.Value.AddYears((diagnvbispicker.Value.Year - diagnvvonpicker.Value.Year) - 10)
            End If
            ' AddDays(1) landing on day 1 means the to value is the last day of its month. Only
            ' the last day of month 12 keeps the year radio; any other to value switches to
            ' monthly grouping.
            If (diagnvbispicker.Value.AddDays(1)).Day <> 1 Or diagnvbispicker.Value.Month <> 12 Then
                diagnvmonatradio.Checked = True
            End If
            AutoRefresh = True

            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()
        End If
    End Sub

    ''' <summary>
    ''' Draws only when the month radio becomes checked; the CheckedChanged raised when it is
    ''' cleared is ignored.
    ''' </summary>
    Private Sub NewContractsMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvmonatradio.CheckedChanged
        If AutoRefresh Then
            If diagnvmonatradio.Checked Then
                FormDataLoader.RenderDiagram2()
                FormDataLoader.SaveDiagramSettings2()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the year radio becomes checked, both pickers are rebuilt from their own years with
    ''' fixed decoded prefixes, dropping their month and day, and the chart is drawn once.
    ''' </summary>
    Private Sub NewContractsYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvjahrradio.CheckedChanged
        If AutoRefresh Then
            If diagnvjahrradio.Checked Then

                ' With the guard off, the two ValueChanged events below skip their handlers. The
                ' years are therefore taken as they stand, and the ordering and ten-year checks of
                ' the date handlers are not applied here.
                AutoRefresh = False
                diagnvvonpicker.Value = CDate(StringDecoder.Decode("6ĴȪ̳гԯ") & diagnvvonpicker.Value.Year.ToString)
                ' Uses the same decoded prefix as the December branch of the date handlers, with
                ' the to picker's year.
                diagnvbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagnvbispicker.Value.Year.ToString)
                AutoRefresh = True

                FormDataLoader.RenderDiagram2()
                FormDataLoader.SaveDiagramSettings2()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A new color dialog with custom colors allowed is opened on each click. On OK, the label's
    ''' BackColor takes the choice and the chart is drawn and saved; on Cancel nothing changes. The
    ''' color handlers do not test AutoRefresh.
    ''' </summary>
    Private Sub PickNewContractsBar1Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvbalken1lab.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The label's BackColor is where this file keeps the chosen color; the draw and save
            ' follow it.
            diagnvbalken1lab.BackColor = cb.Color
            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the first bar color, for the second bar label.
    ''' </summary>
    Private Sub PickNewContractsBar2Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvbalken2lab.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagnvbalken2lab.BackColor = cb.Color
            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()
        End If
    End Sub

    ''' <summary>
    ''' Stores the choice in SecondaryCaptionLabel's BackColor, as the other color handlers do with
    ''' their own labels.
    ''' </summary>
    Private Sub PickNewContractsFontColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondaryCaptionLabel.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SecondaryCaptionLabel.BackColor = cb.Color
            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for the background color label of the new-contracts panel.
    ''' </summary>
    Private Sub PickNewContractsBackgroundColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvhintergrundlab.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagnvhintergrundlab.BackColor = cb.Color
            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()
        End If
    End Sub

    ''' <summary>
    ''' The option controls have no logic of their own: each change draws and saves, but only while
    ''' AutoRefresh is True.
    ''' </summary>
    Private Sub NewContractsOption1Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondaryAverageCheckBox.CheckedChanged
        If AutoRefresh Then
            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()
        End If
    End Sub

    Private Sub NewContractsOption2Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvwertecb.CheckedChanged
        If AutoRefresh Then
            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()
        End If
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when code sets SelectedIndex, so a change made by code draws
    ''' too when AutoRefresh is True.
    ''' </summary>
    Private Sub NewContractsOption3Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvartikelnummercombo.SelectedIndexChanged
        If AutoRefresh Then
            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the month and year radio handlers, this handler and the next one do not test Checked,
    ''' so they also draw and save when their radio is cleared.
    ''' </summary>
    Private Sub NewContractsOption4Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvsummeradio.CheckedChanged
        If AutoRefresh Then
            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()
        End If
    End Sub

    Private Sub NewContractsOption5Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvanzahlradio.CheckedChanged
        If AutoRefresh Then
            FormDataLoader.RenderDiagram2()
            FormDataLoader.SaveDiagramSettings2()
        End If
    End Sub


    ''' <summary>
    ''' Resets the search box through FormDataLoader, then shows PrintableChartForm through its
    ''' My.Forms default instance before calling its CloseForm.
    ''' </summary>
    Private Sub PrintNewContracts(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagnvdruckenbutton.Click
        FormDataLoader.ResetSearchBox()
        My.Forms.PrintableChartForm.Show()
        My.Forms.PrintableChartForm.CloseForm()
    End Sub

    ''' <summary>
    ''' Turns the first diagav article filter on or off, showing its combo and color label only
    ''' while the box is checked.
    ''' </summary>
    Private Sub ToggleArticleFilter1(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer1cb.CheckedChanged
        ' A filter cannot stay on with nothing to choose from: checking it while the combo has no
        ' items reverts the check.
        If diagavartikelnummer1cb.Checked And diagavartikelnummer1combo.Items.Count = 0 Then
            ' Setting Checked raises CheckedChanged again. That nested call sees Checked False,
            ' hides the combo and label, and draws and saves when AutoRefresh is True, so Exit Sub
            ' keeps this outer call from doing it a second time.
            diagavartikelnummer1cb.Checked = False
            Exit Sub
        End If
        If diagavartikelnummer1cb.Checked Then
            diagavartikelnummer1combo.Visible = True
            diagavartikelnummer1label.Visible = True
            ' A newly shown combo with no selection gets its first item. The assignment raises
            ' SelectedIndexChanged, whose handler draws and saves when AutoRefresh is True, before
            ' the draw below runs again.
            If diagavartikelnummer1combo.SelectedIndex = -1 Then
                diagavartikelnummer1combo.SelectedIndex = 0
            End If
        Else
            diagavartikelnummer1combo.Visible = False
            diagavartikelnummer1label.Visible = False
        End If
        ' A change made while AutoRefresh is False updates visibility only, with no draw or save.
        If AutoRefresh Then
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub


    ''' <summary>
    ''' Same as the first filter, for the second article combo and label.
    ''' </summary>
    Private Sub ToggleArticleFilter2(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer2cb.CheckedChanged
        If diagavartikelnummer2cb.Checked And diagavartikelnummer2combo.Items.Count = 0 Then
            diagavartikelnummer2cb.Checked = False
            Exit Sub
        End If
        If diagavartikelnummer2cb.Checked Then
            diagavartikelnummer2combo.Visible = True
            diagavartikelnummer2label.Visible = True
            If diagavartikelnummer2combo.SelectedIndex = -1 Then
                diagavartikelnummer2combo.SelectedIndex = 0
            End If
        Else
            diagavartikelnummer2combo.Visible = False
            diagavartikelnummer2label.Visible = False
        End If
        If AutoRefresh Then
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    ''' <summary>
    ''' Same as the first filter, for the third article combo and label.
    ''' </summary>
    Private Sub ToggleArticleFilter3(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer3cb.CheckedChanged
        If diagavartikelnummer3cb.Checked And diagavartikelnummer3combo.Items.Count = 0 Then
            diagavartikelnummer3cb.Checked = False
            Exit Sub
        End If
        If diagavartikelnummer3cb.Checked Then
            diagavartikelnummer3combo.Visible = True
            diagavartikelnummer3label.Visible = True
            If diagavartikelnummer3combo.SelectedIndex = -1 Then
                diagavartikelnummer3combo.SelectedIndex = 0
            End If
        Else
            diagavartikelnummer3combo.Visible = False
            diagavartikelnummer3label.Visible = False
        End If
        If AutoRefresh Then
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    ''' <summary>
    ''' Same as the first filter, for the fourth article combo and label.
    ''' </summary>
    Private Sub ToggleArticleFilter4(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer4cb.CheckedChanged
        If diagavartikelnummer4cb.Checked And diagavartikelnummer4combo.Items.Count = 0 Then
            diagavartikelnummer4cb.Checked = False
            Exit Sub
        End If
        If diagavartikelnummer4cb.Checked Then
            diagavartikelnummer4combo.Visible = True
            diagavartikelnummer4label.Visible = True
            If diagavartikelnummer4combo.SelectedIndex = -1 Then
                diagavartikelnummer4combo.SelectedIndex = 0
            End If
        Else
            diagavartikelnummer4combo.Visible = False
            diagavartikelnummer4label.Visible = False
        End If
        If AutoRefresh Then
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    ''' <summary>
    ''' Same snapping, span and radio rules as the new-contracts from handler, applied to the diagav
    ''' pickers and drawn through DrawInvoiceChart.
    ''' </summary>
    Private Sub ComparisonFromChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavvonpicker.ValueChanged
        If AutoRefresh Then
            AutoRefresh = False
            diagavvonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & diagavvonpicker.Value.Month.ToString & StringDecoder.Decode("/") & diagavvonpicker.Value.Year.ToString)
            If diagavvonpicker.Value > diagavbispicker.Value Then
                If diagavvonpicker.Value.Month = 12 Then
                    diagavbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagavvonpicker.Value.Year.ToString)
                Else
                    diagavbispicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & (diagavvonpicker.Value.Month + 1).ToString & StringDecoder.Decode("/") & diagavvonpicker.Value.Year.ToString).AddDays(-1)
                End If
            End If
            ' With a from year of Y and a to year of Y + 15, AddYears(10 - 15), which is
            ' AddYears(-5), brings the to year to Y + 10.
            If diagavbispicker.Value.Year - diagavvonpicker.Value.Year > 10 Then
                diagavbispicker.Value = diagavbispicker.Value.AddYears(10 - (diagavbispicker.Value.Year - diagavvonpicker.Value.Year))
            End If
            ' The year radio stays only for day 1 of month 1.
            If diagavvonpicker.Value.Day <> 1 Or diagavvonpicker.Value.Month <> 1 Then
                diagavmonatradio.Checked = True
            End If
            AutoRefresh = True

            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the new-contracts to handler for the diagav pickers.
    ''' </summary>
    Private Sub ComparisonToChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavbispicker.ValueChanged
        If AutoRefresh Then
            AutoRefresh = False
            If diagavbispicker.Value.Month = 12 Then
                diagavbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagavbispicker.Value.Year.ToString)
            Else
                diagavbispicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & (diagavbispicker.Value.Month + 1).ToString & StringDecoder.Decode("/") & diagavbispicker.Value.Year.ToString).AddDays(-1)
            End If
            If diagavvonpicker.Value > diagavbispicker.Value Then
                diagavvonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & diagavbispicker.Value.Month.ToString & StringDecoder.Decode("/") & diagavbispicker.Value.Year.ToString)
            End If
            ' With a to year of Y + 14 and a from year of Y, AddYears(4) moves the from year to Y
            ' + 4.
            If diagavbispicker.Value.Year - diagavvonpicker.Value.Year > 10 Then
                diagavvonpicker.Value = diagavvonpicker.Value.AddYears((diagavbispicker.Value.Year - diagavvonpicker.Value.Year) - 10)
            End If
            ' Keeps the year radio only when the to value is the last day of month 12.
            If (diagavbispicker.Value.AddDays(1)).Day <> 1 Or diagavbispicker.Value.Month <> 12 Then
                diagavmonatradio.Checked = True
            End If
            AutoRefresh = True

            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    ''' <summary>
    ''' Reacts only to the radio becoming checked, as the new-contracts month handler does.
    ''' </summary>
    Private Sub ComparisonMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavmonatradio.CheckedChanged
        If AutoRefresh Then
            If diagavmonatradio.Checked Then
                FormDataLoader.DrawInvoiceChart()
                FormDataLoader.SaveFormSettings()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the diagav pickers from their years alone, without the ordering or ten-year checks,
    ''' then draws once.
    ''' </summary>
    Private Sub ComparisonYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavjahrradio.CheckedChanged
        If AutoRefresh Then
            If diagavjahrradio.Checked Then

                AutoRefresh = False
                diagavvonpicker.Value = CDate(StringDecoder.Decode("6ĴȪ̳гԯ") & diagavvonpicker.Value.Year.ToString)
                diagavbispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagavbispicker.Value.Year.ToString)
                AutoRefresh = True

                FormDataLoader.DrawInvoiceChart()
                FormDataLoader.SaveFormSettings()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first filter toggle shows and hides this same label; a click here sets its BackColor and
    ''' redraws the invoice chart.
    ''' </summary>
    Private Sub PickComparisonArticle1Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer1label.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagavartikelnummer1label.BackColor = cb.Color
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    Private Sub PickComparisonArticle2Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer2label.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagavartikelnummer2label.BackColor = cb.Color
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    Private Sub PickComparisonArticle3Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer3label.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagavartikelnummer3label.BackColor = cb.Color
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    Private Sub PickComparisonArticle4Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer4label.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagavartikelnummer4label.BackColor = cb.Color
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    ''' <summary>
    ''' Font color choice for the diagav panel, kept in diagavschriftlab's BackColor.
    ''' </summary>
    Private Sub PickComparisonFontColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavschriftlab.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagavschriftlab.BackColor = cb.Color
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    Private Sub PickComparisonBackgroundColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavhintergrundlab.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagavhintergrundlab.BackColor = cb.Color
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    ''' <summary>
    ''' Also raised when a filter toggle sets SelectedIndex to 0, so that toggle's change draws here
    ''' as well as in the toggle itself.
    ''' </summary>
    Private Sub ComparisonOption1Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer1combo.SelectedIndexChanged
        If AutoRefresh Then
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    Private Sub ComparisonOption2Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer2combo.SelectedIndexChanged
        If AutoRefresh Then
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    Private Sub ComparisonOption3Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer3combo.SelectedIndexChanged
        If AutoRefresh Then
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    Private Sub ComparisonOption4Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavartikelnummer4combo.SelectedIndexChanged
        If AutoRefresh Then
            FormDataLoader.DrawInvoiceChart()
            FormDataLoader.SaveFormSettings()
        End If
    End Sub

    ''' <summary>
    ''' Resets the search box, then shows ChartPrintForm2 before calling its PrintAndClose.
    ''' </summary>
    Private Sub PrintComparisonSummary(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavdruckenbutton.Click
        FormDataLoader.ResetSearchBox()
        My.Forms.ChartPrintForm2.Show()
        My.Forms.ChartPrintForm2.PrintAndClose()
    End Sub

    ''' <summary>
    ''' The diagava filters follow the same rules as the diagav ones, but draw with DrawArticleChart
    ''' and save with SaveReportSettings.
    ''' </summary>
    Private Sub ToggleAltArticleFilter1(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavaartikelnummer1cb.CheckedChanged
        ' Checking the box with an empty combo reverts the check; the nested CheckedChanged hides
        ' the controls.
        If diagavaartikelnummer1cb.Checked And diagavaartikelnummer1combo.Items.Count = 0 Then
            diagavaartikelnummer1cb.Checked = False
            Exit Sub
        End If
        If diagavaartikelnummer1cb.Checked Then
            diagavaartikelnummer1combo.Visible = True
            diagavaartikelnummer1label.Visible = True
            ' Defaults to the first item when a newly shown combo has no selection.
            If diagavaartikelnummer1combo.SelectedIndex = -1 Then
                diagavaartikelnummer1combo.SelectedIndex = 0
            End If
        Else
            diagavaartikelnummer1combo.Visible = False
            diagavaartikelnummer1label.Visible = False
        End If
        If AutoRefresh Then
            FormDataLoader.DrawArticleChart()
            FormDataLoader.SaveReportSettings()
        End If
    End Sub


    Private Sub ToggleAltArticleFilter2(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavaartikelnummer2cb.CheckedChanged
        If diagavaartikelnummer2cb.Checked And diagavaartikelnummer2combo.Items.Count = 0 Then
            diagavaartikelnummer2cb.Checked = False
            Exit Sub
        End If
        If diagavaartikelnummer2cb.Checked Then
            diagavaartikelnummer2combo.Visible = True
            diagavaartikelnummer2label.Visible = True
            If diagavaartikelnummer2combo.SelectedIndex = -1 Then
                diagavaartikelnummer2combo.SelectedIndex = 0
            End If
        Else
            diagavaartikelnummer2combo.Visible = False
            diagavaartikelnummer2label.Visible = False
        End If
        If AutoRefresh Then
            FormDataLoader.DrawArticleChart()
            FormDataLoader.SaveReportSettings()
        End If
    End Sub

    Private Sub ToggleAltArticleFilter3(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavaartikelnummer3cb.CheckedChanged
        If diagavaartikelnummer3cb.Checked And diagavaartikelnummer3combo.Items.Count = 0 Then
            diagavaartikelnummer3cb.Checked = False
            Exit Sub
        End If
        If diagavaartikelnummer3cb.Checked Then
            diagavaartikelnummer3combo.Visible = True
            diagavaartikelnummer3label.Visible = True
            If diagavaartikelnummer3combo.SelectedIndex = -1 Then
                diagavaartikelnummer3combo.SelectedIndex = 0
            End If
        Else
            diagavaartikelnummer3combo.Visible = False
            diagavaartikelnummer3label.Visible = False
        End If
        If AutoRefresh Then
            FormDataLoader.DrawArticleChart()
            FormDataLoader.SaveReportSettings()
        End If
    End Sub

    Private Sub ToggleAltArticleFilter4(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavaartikelnummer4cb.CheckedChanged
        If diagavaartikelnummer4cb.Checked And diagavaartikelnummer4combo.Items.Count = 0 Then
            diagavaartikelnummer4cb.Checked = False
            Exit Sub
        End If
        If diagavaartikelnummer4cb.Checked Then
            diagavaartikelnummer4combo.Visible = True
            diagavaartikelnummer4label.Visible = True
            If diagavaartikelnummer4combo.SelectedIndex = -1 Then
                diagavaartikelnummer4combo.SelectedIndex = 0
            End If
        Else
            diagavaartikelnummer4combo.Visible = False
            diagavaartikelnummer4label.Visible = False
        End If
        If AutoRefresh Then
            FormDataLoader.DrawArticleChart()
            FormDataLoader.SaveReportSettings()
        End If
    End Sub

    ''' <summary>
    ''' Same snapping, span and radio rules as the other from handlers, for the diagava pickers.
    ''' </summary>
    Private Sub SecondComparisonFromChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavavonpicker.ValueChanged
        If AutoRefresh Then
            AutoRefresh = False
            diagavavonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & diagavavonpicker.Value.Month.ToString & StringDecoder.Decode("/") & diagavavonpicker.Value.Year.ToString)
            If diagavavonpicker.Value > diagavabispicker.Value Then
                If diagavavonpicker.Value.Month = 12 Then
                    diagavabispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagavavonpicker.Value.Year.ToString)
                Else
                    diagavabispicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & (diagavavonpicker.Value.Month + 1).ToString & StringDecoder.Decode("/") & diagavavonpicker.Value.Year.ToString).AddDays(-1)
                End If
            End If
            ' The to date is moved back to ten years after the from year, as in the other from handlers.
            If diagavabispicker.Value.Year - diagavavonpicker.Value.Year > 10 Then
                diagavabispicker.Value = diagavabispicker.Value.AddYears(10 - (diagavabispicker.Value.Year - diagavavonpicker.Value.Year))
            End If
            ' The year radio stays only when the from value is day 1 of month 1.
            If diagavavonpicker.Value.Day <> 1 Or diagavavonpicker.Value.Month <> 1 Then
                diagavamonatradio.Checked = True
            End If
            AutoRefresh = True

            FormDataLoader.DrawArticleChart()
            FormDataLoader.SaveReportSettings()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the other to handlers, for the diagava pickers.
    ''' </summary>
    Private Sub SecondComparisonToChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavabispicker.ValueChanged
        If AutoRefresh Then
            AutoRefresh = False
            If diagavabispicker.Value.Month = 12 Then
                diagavabispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagavabispicker.Value.Year.ToString)
            Else
                diagavabispicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & (diagavabispicker.Value.Month + 1).ToString & StringDecoder.Decode("/") & diagavabispicker.Value.Year.ToString).AddDays(-1)
            End If
            If diagavavonpicker.Value > diagavabispicker.Value Then
                diagavavonpicker.Value = CDate(StringDecoder.Decode("3ĳȯ") & diagavabispicker.Value.Month.ToString & StringDecoder.Decode("/") & diagavabispicker.Value.Year.ToString)
            End If
            ' A from year of Y with a to year of Y + 11 gives AddYears(1), so the from year
            ' becomes Y + 1.
            If diagavabispicker.Value.Year - diagavavonpicker.Value.Year > 10 Then
                diagavavonpicker.Value = diagavavonpicker.Value.AddYears((diagavabispicker.Value.Year - diagavavonpicker.Value.Year) - 10)
            End If
            ' Any to value other than the last day of month 12 switches to monthly grouping.
            If (diagavabispicker.Value.AddDays(1)).Day <> 1 Or diagavabispicker.Value.Month <> 12 Then
                diagavamonatradio.Checked = True
            End If
            AutoRefresh = True

            FormDataLoader.DrawArticleChart()
            FormDataLoader.SaveReportSettings()
        End If
    End Sub

    ''' <summary>
    ''' Ignores the event raised when the month radio is cleared.
    ''' </summary>
    Private Sub SecondComparisonMonthChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavamonatradio.CheckedChanged
        If AutoRefresh Then
            If diagavamonatradio.Checked Then
                FormDataLoader.DrawArticleChart()
                FormDataLoader.SaveReportSettings()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both diagava pickers from their years only, with the date handlers kept quiet by
    ''' the guard.
    ''' </summary>
    Private Sub SecondComparisonYearChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavajahrradio.CheckedChanged
        If AutoRefresh Then
            If diagavajahrradio.Checked Then

                AutoRefresh = False
                diagavavonpicker.Value = CDate(StringDecoder.Decode("6ĴȪ̳гԯ") & diagavavonpicker.Value.Year.ToString)
                diagavabispicker.Value = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") & diagavabispicker.Value.Year.ToString)
                AutoRefresh = True

                FormDataLoader.DrawArticleChart()
                FormDataLoader.SaveReportSettings()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The first diagava filter toggle shows and hides this label; a click here sets its BackColor
    ''' and redraws the article chart.
    ''' </summary>
    Private Sub PickAltArticle1Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavaartikelnummer1label.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagavaartikelnummer1label.BackColor = cb.Color
            FormDataLoader.DrawArticleChart()
            FormDataLoader.SaveReportSettings()
        End If
    End Sub

    Private Sub PickAltArticle2Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavaartikelnummer2label.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagavaartikelnummer2label.BackColor = cb.Color
            FormDataLoader.DrawArticleChart()
            FormDataLoader.SaveReportSettings()
        End If
    End Sub

    Private Sub PickAltArticle3Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavaartikelnummer3label.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagavaartikelnummer3label.BackColor = cb.Color
            FormDataLoader.DrawArticleChart()
            FormDataLoader.SaveReportSettings()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, for the fourth article label of the diagava panel.
    ''' </summary>
    Private Sub PickAltArticle4Color(ByVal sender As Object, ByVal e As System.EventArgs) Handles diagavaartikelnummer4label.Click
        Dim cb As New ColorDialog()
        cb.AllowFullOpen = True
        If cb.ShowDialog() = Windows.Forms.DialogResult.OK Then
            diagavaartikelnummer4label.BackColor = cb.Color
            FormDataLoader.DrawArticleChart()
            FormDataLoader.SaveReportSettings()
        End If
    End Sub

End Class
