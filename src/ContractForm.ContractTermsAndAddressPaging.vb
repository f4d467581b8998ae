Imports System.Data.SqlClient
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Option 8 toggles its net label and gross box together with the check state. On both checking
    ''' and unchecking, LookupArticleDiscount then runs before UpdateDiscountIfUnlocked. The
    ''' handlers for options 9 to 12 follow the same order.
    ''' </summary>
    Private Sub OnRateCheckChanged08(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionCheckBox08.CheckedChanged
        If OptionCheckBox08.Checked = True Then
            NetValueLabel08.Visible = True
            rlbruttobox08.Visible = True
        Else
            NetValueLabel08.Visible = False
            rlbruttobox08.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub
    Private Sub OnRateCheckChanged09(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionCheckBox09.CheckedChanged
        If OptionCheckBox09.Checked = True Then
            NetValueLabel09.Visible = True
            rlbruttobox09.Visible = True
        Else
            NetValueLabel09.Visible = False
            rlbruttobox09.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub
    ''' <summary>
    ''' This handler is wired to OptionCheckBox102 but drives NetValueLabel10 and rlbruttobox10.
    ''' </summary>
    Private Sub OnRateCheckChanged10(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionCheckBox102.CheckedChanged
        If OptionCheckBox102.Checked = True Then
            NetValueLabel10.Visible = True
            rlbruttobox10.Visible = True
        Else
            NetValueLabel10.Visible = False
            rlbruttobox10.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub
    Private Sub OnRateCheckChanged11(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionCheckBox11.CheckedChanged
        If OptionCheckBox11.Checked = True Then
            NetValueLabel11.Visible = True
            rlbruttobox11.Visible = True
        Else
            NetValueLabel11.Visible = False
            rlbruttobox11.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub
    Private Sub OnRateCheckChanged12(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionCheckBox12.CheckedChanged
        If OptionCheckBox12.Checked = True Then
            NetValueLabel12.Visible = True
            rlbruttobox12.Visible = True
        Else
            NetValueLabel12.Visible = False
            rlbruttobox12.Visible = False
        End If
        FormDataLoader.LookupArticleDiscount()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub
    ''' <summary>
    ''' When a term group is chosen, the vertraglaufzeiten rows whose lfzt_bezeichnung equals the
    ''' selected item are read. Each row sets the duration combo and the renewal and notice display.
    ''' </summary>
    Private Sub LoadContractTerms(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertraglaufzeitgruppecombo.SelectedIndexChanged
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            'ablauf abfragen und Meldung erstellen
            vertraggekuendigtcb.Checked = False
            Dim cmd As New SqlCommand("SELECT * FROM vertraglaufzeiten WHERE lfzt_bezeichnung = '" + vertraglaufzeitgruppecombo.SelectedItem + StringDecoder.Decode("&"), connection)
            Dim reader As SqlDataReader = cmd.ExecuteReader
            ' If several rows match, the last one read decides the controls. If none match, only
            ' the unchecked cancellation box changes.
            While reader.Read
                ' The stored duration is 1-based and the combo index 0-based; for example a value
                ' of 3 selects index 2. Changing the index raises the combo's SelectedIndexChanged
                ' and so runs RefreshOnActivate. An out-of-range value throws, and ReportError
                ' reports it.
                vertraglaufzeitdauercombo.SelectedIndex = reader(StringDecoder.Decode("aťɶͧѳ")) - 1
                ' A match with the decoded constant means automatic renewal. In that case the
                ' notice period in months and the cancellation box are shown; otherwise both are
                ' hidden.
                If reader("lfzt_verlaengerung") = StringDecoder.Decode("Pűɷͤ") Then
                    vertragautoverlaengerunglabel.Text = "verlängert sich automatisch"
                    vertragpauselabel.Visible = True
                    vertragpauselabel.Text = "Kündigungsfrist " & reader("lfzt_kuendigungsfrist").ToString & " Monate"
                    vertraggekuendigtcb.Visible = True
                Else
                    vertragautoverlaengerunglabel.Text = "endet nach der Laufzeit"
                    vertragpauselabel.Visible = False
                    vertraggekuendigtcb.Visible = False
                End If
            End While
            reader.Close()
            ' The connection is closed only after the reader has finished; an exception skips both
            ' closes.
            connection.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' While IsCompressed is True, duration changes recalculate nothing. Otherwise
    ''' ApplyContractMonths runs before UpdateDiscountIfUnlocked. The index change made in
    ''' LoadContractTerms also reaches this handler.
    ''' </summary>
    Private Sub RefreshOnActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertraglaufzeitdauercombo.SelectedIndexChanged
        If Not IsCompressed = True Then
            FormDataLoader.ApplyContractMonths()
            FormDataLoader.UpdateDiscountIfUnlocked()
        End If
    End Sub
    ''' <summary>
    ''' A change of start month runs the same two calls without the IsCompressed check.
    ''' </summary>
    Private Sub RefreshViews(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragbeginnmonatcombo.SelectedIndexChanged
        FormDataLoader.ApplyContractMonths()
        FormDataLoader.UpdateDiscountIfUnlocked()
    End Sub
    ''' <summary>
    ''' MouseUp handlers on the print and option boxes all call RecalculateContractDuration. MouseUp
    ''' comes only from the mouse, so toggling a box with the keyboard does not recalculate. Options
    ''' 8 to 12 also run their CheckedChanged handlers.
    ''' </summary>
    Private Sub HoverHint01(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrintHeaderCheckBox.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint02(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrintItemsCheckBox.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint03(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrintTermsCheckBox.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint04(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrintSignatureCheckBox.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint05(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OptionCheckBox052.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint06(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OptionCheckBox062.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint07(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OptionCheckBox072.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint08(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OptionCheckBox08.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint09(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OptionCheckBox09.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint10(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OptionCheckBox102.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint11(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OptionCheckBox11.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
    Private Sub HoverHint12(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles OptionCheckBox12.MouseUp
        FormDataLoader.RecalculateContractDuration()
    End Sub
#Region "Rechnungsadresse an- oder abhaken"
    ''' <summary>
    ''' Both radio handlers read vertragrgradio only. The attachment box is therefore hidden while
    ''' that radio is checked, whichever of the two radios raised the event.
    ''' </summary>
    Private Sub OnOptionRadioChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertragrgradio.CheckedChanged
        If vertragrgradio.Checked = True Then
            vertragrgbeilscb.Visible = False
        Else
            vertragrgbeilscb.Visible = True
        End If
    End Sub
    Private Sub OnOptionRadioChecked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertraglsradio.CheckedChanged
        If vertragrgradio.Checked = True Then
            vertragrgbeilscb.Visible = False
        Else
            vertragrgbeilscb.Visible = True
        End If
    End Sub
#End Region
#Region "Looping between available Addresses"
    ''' <summary>
    ''' Moves the address display one page forward. The label text is split at a one-character
    ''' decoded separator: characters before it form current and characters after it form total,
    ''' with the separator itself skipped. For example "3", separator, "7" gives current 3 and total
    ''' 7, and page 4 is then loaded.
    ''' </summary>
    Private Sub DecrementPeriod(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertraglabutton2.Click
        FormDataLoader.ResetSearchBox()
        Dim text As String = vertraglalabel1.Text
        Dim sql, total, current As String
        Dim afterDot As Boolean = False
        current = StringDecoder.Decode("")
        total = StringDecoder.Decode("")
        Dim position As Long = 0
        ' Moving forward always makes the backward button available again.
        vertraglabutton1.Visible = True
        While position < text.Length
            If text.Substring(position, 1) = StringDecoder.Decode(".") Then
                position += 1
                afterDot = True
            End If
            If afterDot = False Then
                current += text.Substring(position, 1)
            Else
                total += text.Substring(position, 1)
            End If
            position += 1
        End While
        ' The forward button is hidden on reaching the last page: current 6 with total 7 gives 7,
        ' which equals the total.
        If CInt(current) + 1 = CInt(total) Then
            vertraglabutton2.Visible = False
        End If
        ' The label is rebuilt as the new page number, a decoded fragment and the total. Parsing
        ' and this update run before the Try, so only database errors reach ReportError.
        vertraglalabel1.Text = CInt(current) + 1 & StringDecoder.Decode("#ĭȡ") & CInt(total)
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            'zuerst alle Infos angezeigten Daten reinigen
            vertraglabox1.Text = StringDecoder.Decode("")
            vertraglabox2.Text = StringDecoder.Decode("")
            vertraglabox3.Text = StringDecoder.Decode("")
            vertraglabox4.Text = StringDecoder.Decode("")
            vertraglabox5.Text = StringDecoder.Decode("")
            vertraglabox6.Text = StringDecoder.Decode("")
            vertraglabox7.Text = StringDecoder.Decode("")
            ' The query is built from decoded fragments, the target page number and
            ' ContractNumber. It is expected to return the address for that page; if several rows
            ' come back, the last one wins.
            sql = StringDecoder.Decode("") & CInt(current) + 1 & StringDecoder.Decode("") & ContractNumber & StringDecoder.Decode("&")
            Dim cmd As New SqlCommand(sql, connection)
            Dim reader As SqlDataReader = cmd.ExecuteReader
            While reader.Read
                vertraglabox2.Text = reader(StringDecoder.Decode("jŢɯͤ"))
                vertraglabox3.Text = reader(StringDecoder.Decode(""))
                vertraglabox4.Text = reader(StringDecoder.Decode(""))
                vertraglabox5.Text = reader(StringDecoder.Decode("oũɻ"))
                vertraglabox6.Text = reader(StringDecoder.Decode("sŮɻ"))
                vertraglabox7.Text = reader(StringDecoder.Decode("lŰɵ"))
                text = reader(StringDecoder.Decode(""))
                ' The code read from one column selects the text for box 1. The checks are
                ' independent Ifs, so an unmatched code leaves box 1 empty from the earlier
                ' clearing.
                If text = StringDecoder.Decode("L") Then
                    vertraglabox1.Text = StringDecoder.Decode("LŦɰͳ")
                End If
                If text = StringDecoder.Decode("V") Then
                    vertraglabox1.Text = StringDecoder.Decode("Bűɣʹ")
                End If
                If text = StringDecoder.Decode("[") Then
                    vertraglabox1.Text = StringDecoder.Decode("")
                End If
                If text = StringDecoder.Decode("@") Then
                    vertraglabox1.Text = StringDecoder.Decode("")
                End If
                If text = StringDecoder.Decode("G") Then
                    vertraglabox1.Text = StringDecoder.Decode("CŭɱͯѠ")
                End If
            End While
            reader.Close()
            ' Closing is skipped when the connection is already closed.
            If Not connection.State = ConnectionState.Closed Then connection.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of DecrementPeriod that moves one page backward. It re-enables the forward button and
    ''' hides the backward button on reaching page 1; for example current 2 gives page 1. The label
    ''' parsing and separator rules are the same.
    ''' </summary>
    Private Sub IncrementPeriod(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vertraglabutton1.Click
        FormDataLoader.ResetSearchBox()
        Dim text As String = vertraglalabel1.Text
        Dim sql, total, current As String
        Dim afterDot As Boolean = False
        current = StringDecoder.Decode("")
        total = StringDecoder.Decode("")
        Dim position As Long = 0
        vertraglabutton2.Visible = True
        While position < text.Length
            If text.Substring(position, 1) = StringDecoder.Decode(".") Then
                position += 1
                afterDot = True
            End If
            If afterDot = False Then
                current += text.Substring(position, 1)
            Else
                total += text.Substring(position, 1)
            End If
            position += 1
        End While
        If CInt(current) - 1 = 1 Then
            vertraglabutton1.Visible = False
        End If
        vertraglalabel1.Text = CInt(current) - 1 & StringDecoder.Decode("#ĭȡ") & CInt(total)
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            'zuerst alle Infos angezeigten Daten reinigen
            vertraglabox1.Text = StringDecoder.Decode("")
            vertraglabox2.Text = StringDecoder.Decode("")
            vertraglabox3.Text = StringDecoder.Decode("")
            vertraglabox4.Text = StringDecoder.Decode("")
            vertraglabox5.Text = StringDecoder.Decode("")
            vertraglabox6.Text = StringDecoder.Decode("")
            vertraglabox7.Text = StringDecoder.Decode("")
            ' Same query shape as the forward direction, using the page number one lower.
            sql = StringDecoder.Decode("") & CInt(current) - 1 & StringDecoder.Decode("") & ContractNumber & StringDecoder.Decode("&")
            Dim cmd As New SqlCommand(sql, connection)
            Dim reader As SqlDataReader = cmd.ExecuteReader
            ' Fills the boxes and maps the code to the box 1 text exactly as the forward handler
            ' does.
            While reader.Read
                vertraglabox2.Text = reader(StringDecoder.Decode("jŢɯͤ"))
                vertraglabox3.Text = reader(StringDecoder.Decode(""))
                vertraglabox4.Text = reader(StringDecoder.Decode(""))
                vertraglabox5.Text = reader(StringDecoder.Decode("oũɻ"))
                vertraglabox6.Text = reader(StringDecoder.Decode("sŮɻ"))
                vertraglabox7.Text = reader(StringDecoder.Decode("lŰɵ"))
                text = reader(StringDecoder.Decode(""))
                If text = StringDecoder.Decode("L") Then
                    vertraglabox1.Text = StringDecoder.Decode("LŦɰͳ")
                End If
                If text = StringDecoder.Decode("V") Then
                    vertraglabox1.Text = StringDecoder.Decode("Bűɣʹ")
                End If
                If text = StringDecoder.Decode("[") Then
                    vertraglabox1.Text = StringDecoder.Decode("")
                End If
                If text = StringDecoder.Decode("@") Then
                    vertraglabox1.Text = StringDecoder.Decode("")
                End If
                If text = StringDecoder.Decode("G") Then
                    vertraglabox1.Text = StringDecoder.Decode("CŭɱͯѠ")
                End If
            End While
            reader.Close()
            ' The connection is closed only if it is still open; an exception reaches ReportError
            ' without closing it.
            If Not connection.State = ConnectionState.Closed Then connection.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub
#End Region
End Class
