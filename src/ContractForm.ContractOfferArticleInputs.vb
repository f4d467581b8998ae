' Drives the gallery and parameter tabs of the contract form. Picking an article group fills the
' article combo from the database. Setting that combo's index then loads the chosen article's
' image, texts, price labels, invoicing mode, term group and default discount, and recalculates
' the invoice. Twelve row checkboxes switch their net/gross label pairs and refresh the discount,
' and on mouse-up they update the contract duration. The edit fields normalise their text through
' FormDataLoader helpers when focus leaves. The shared AutoRefresh flag decides whether changes
' show the save button and, in some handlers, whether the invoice is recalculated.
Imports System.Drawing.Drawing2D
Imports ComponentFactory.Krypton.Toolkit
Imports System.Security.Cryptography
Partial Public Class ContractForm
    Inherits Form

#Region "Tab: Galerie"

#Region "Auswahl von Vertrag und Artikel, Ansicht"

    ''' <summary>
    ''' Fills agvartikelcombo with the articles of the selected group, then selects the first entry
    ''' so the detail loader runs for it.
    ''' </summary>
    Private Sub LoadArticleCombo(ByVal sender As Object, ByVal e As System.EventArgs) Handles agvartikelgruppecombo.SelectedIndexChanged
        Dim con As SqlClient.SqlConnection
        Dim csb As SqlClient.SqlConnectionStringBuilder

        ' Both database handlers build the connection string the same way, from the shared
        ' ServerName, DatabaseName, UserName and Password with SQL login rather than Windows
        ' authentication.
        Try
            con = New SqlClient.SqlConnection
            csb = New SqlClient.SqlConnectionStringBuilder
            csb.DataSource = ServerName
            csb.InitialCatalog = DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = UserName
            csb.Password = Password
            con.ConnectionString = csb.ConnectionString
            con.Open()

            Dim dri As SqlClient.SqlDataReader
            ' Joins art and prt on their shared key column and keeps only rows whose prt group
            ' matches the selected group, which is passed as a parameter rather than spliced into
            ' the text.
            Dim cmi As New SqlClient.SqlCommand("SELECT " + cns + ".qzaf FROM " + art + ", " + prt + " WHERE " + art + ".qzaḟ = " + prt + ".qzaḟ AND " + prt + ".qzaf = @gruppe ", con)
            cmi.Parameters.AddWithValue("@gruppe", Convert.ToString(agvartikelgruppecombo.SelectedItem))
            dri = cmi.ExecuteReader

            ' Clearing first keeps articles of the previously selected group from staying in the
            ' list.
            agvartikelcombo.Items.Clear()
            While dri.Read
                agvartikelcombo.Items.Add(dri(cns))
            End While
            dri.Close()
            ' Setting index 0 raises agvartikelcombo.SelectedIndexChanged, which runs
            ' LoadArticleDetails. If the group returned no rows, index 0 does not exist, and the
            ' resulting exception goes to ReportError.
            agvartikelcombo.SelectedIndex = 0

            con.Close()
        Catch ex As Exception
            ' Any failure in opening, querying or filling the list is handed to
            ' FormDataLoader.ReportError instead of being rethrown.
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    Private Sub HandleArticleScroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles artikelneugaleriepanel.Scroll

    End Sub

#End Region

#End Region

#Region "Tab: Parameter und Lieferscheine"

#Region "Eingabe und Überprüfung der Eingabe, sowie Einstellungen, Füllen und Berechnen"

#Region "Rabattliste Grundeinstellungen"

    ''' <summary>
    ''' Shows or hides the net/gross label pair of row 01 to match the checkbox. UpdateDiscount runs
    ''' on every change, but the invoice is recalculated and the save button shown only while
    ''' AutoRefresh is true.
    ''' </summary>
    Private Sub ToggleNetGross01(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox01.CheckedChanged
        If RowCheckBox01.Checked Then
            NetAmountLabel01.Visible = True
            GrossAmountLabel01.Visible = True
        Else
            NetAmountLabel01.Visible = False
            GrossAmountLabel01.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 02 version of ToggleNetGross01, with the same order: labels, then UpdateDiscount, then
    ''' the AutoRefresh-gated recalculation and save button.
    ''' </summary>
    Private Sub ToggleNetGross02(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox02.CheckedChanged
        If RowCheckBox02.Checked Then
            NetAmountLabel02.Visible = True
            GrossAmountLabel02.Visible = True
        Else
            NetAmountLabel02.Visible = False
            GrossAmountLabel02.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 03 version of ToggleNetGross01.
    ''' </summary>
    Private Sub ToggleNetGross03(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox03.CheckedChanged
        If RowCheckBox03.Checked Then
            NetAmountLabel03.Visible = True
            GrossAmountLabel03.Visible = True
        Else
            NetAmountLabel03.Visible = False
            GrossAmountLabel03.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 04 version of ToggleNetGross01.
    ''' </summary>
    Private Sub ToggleNetGross04(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox04.CheckedChanged
        If RowCheckBox04.Checked Then
            NetAmountLabel04.Visible = True
            GrossAmountLabel04.Visible = True
        Else
            NetAmountLabel04.Visible = False
            GrossAmountLabel04.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 05 version of ToggleNetGross01.
    ''' </summary>
    Private Sub ToggleNetGross05(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox05.CheckedChanged
        If RowCheckBox05.Checked Then
            NetAmountLabel05.Visible = True
            GrossAmountLabel05.Visible = True
        Else
            NetAmountLabel05.Visible = False
            GrossAmountLabel05.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 06 version of ToggleNetGross01.
    ''' </summary>
    Private Sub ToggleNetGross06(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox06.CheckedChanged
        If RowCheckBox06.Checked Then
            NetAmountLabel06.Visible = True
            GrossAmountLabel06.Visible = True
        Else
            NetAmountLabel06.Visible = False
            GrossAmountLabel06.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 07 version of ToggleNetGross01.
    ''' </summary>
    Private Sub ToggleNetGross07(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox07.CheckedChanged
        If RowCheckBox07.Checked Then
            NetAmountLabel07.Visible = True
            GrossAmountLabel07.Visible = True
        Else
            NetAmountLabel07.Visible = False
            GrossAmountLabel07.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 08 version of ToggleNetGross01.
    ''' </summary>
    Private Sub ToggleNetGross08(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox08.CheckedChanged
        If RowCheckBox08.Checked Then
            NetAmountLabel08.Visible = True
            GrossAmountLabel08.Visible = True
        Else
            NetAmountLabel08.Visible = False
            GrossAmountLabel08.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 09 version of ToggleNetGross01.
    ''' </summary>
    Private Sub ToggleNetGross09(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox09.CheckedChanged
        If RowCheckBox09.Checked Then
            NetAmountLabel09.Visible = True
            GrossAmountLabel09.Visible = True
        Else
            NetAmountLabel09.Visible = False
            GrossAmountLabel09.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 10 version of ToggleNetGross01.
    ''' </summary>
    Private Sub ToggleNetGross10(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox10.CheckedChanged
        If RowCheckBox10.Checked Then
            NetAmountLabel10.Visible = True
            GrossAmountLabel10.Visible = True
        Else
            NetAmountLabel10.Visible = False
            GrossAmountLabel10.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 11 version of ToggleNetGross01.
    ''' </summary>
    Private Sub ToggleNetGross11(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox11.CheckedChanged
        If RowCheckBox11.Checked Then
            NetAmountLabel11.Visible = True
            GrossAmountLabel11.Visible = True
        Else
            NetAmountLabel11.Visible = False
            GrossAmountLabel11.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Row 12 version of ToggleNetGross01.
    ''' </summary>
    Private Sub ToggleNetGross12(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RowCheckBox12.CheckedChanged
        If RowCheckBox12.Checked Then
            NetAmountLabel12.Visible = True
            GrossAmountLabel12.Visible = True
        Else
            NetAmountLabel12.Visible = False
            GrossAmountLabel12.Visible = False
        End If
        FormDataLoader.UpdateDiscount()
        If AutoRefresh Then FormDataLoader.CalculateInvoice()
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub


    ''' <summary>
    ''' Bound to MouseUp, not CheckedChanged. The contract duration is therefore updated only after
    ''' a mouse button is released over the box, including buttons that do not toggle it. Keyboard
    ''' toggling and checks set from code do not reach it.
    ''' </summary>
    Private Sub HandleMouseClick01(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox01.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    ''' <summary>
    ''' Row 02 mouse-up counterpart of HandleMouseClick01.
    ''' </summary>
    Private Sub HandleMouseClick02(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox02.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    Private Sub HandleMouseClick03(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox03.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    Private Sub HandleMouseClick04(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox04.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    Private Sub HandleMouseClick05(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox05.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    Private Sub HandleMouseClick06(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox06.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    Private Sub HandleMouseClick07(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox07.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    Private Sub HandleMouseClick08(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox08.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    Private Sub HandleMouseClick09(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox09.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    Private Sub HandleMouseClick10(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox10.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    Private Sub HandleMouseClick11(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox11.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    ''' <summary>
    ''' Row 12 mouse-up counterpart of HandleMouseClick01. All twelve call the same
    ''' UpdateContractDuration with no row argument.
    ''' </summary>
    Private Sub HandleMouseClick12(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RowCheckBox12.MouseUp
        FormDataLoader.UpdateContractDuration()
    End Sub

    ''' <summary>
    ''' Loads the selected article's stored data into the parameter tab, configures the labels and
    ''' options that depend on it, and ends by recalculating the invoice. It runs whenever
    ''' agvartikelcombo's index changes, including the automatic selection made by LoadArticleCombo.
    ''' </summary>
    Private Sub LoadArticleDetails(ByVal sender As Object, ByVal e As System.EventArgs) Handles agvartikelcombo.SelectedIndexChanged
        Dim con As SqlClient.SqlConnection
        Dim csb As SqlClient.SqlConnectionStringBuilder

        ' The save button is shown before any database work, so it stays visible even if the load
        ' then fails.
        If AutoRefresh Then agvspeichernbutton.Visible = True
        Try
            Dim updatebool As Boolean
            updatebool = False
            con = New SqlClient.SqlConnection
            csb = New SqlClient.SqlConnectionStringBuilder
            Dim artikelprime As String
            artikelprime = agvartikelcombo.SelectedItem.ToString
            Dim artname As String = ""

            csb.DataSource = ServerName
            csb.InitialCatalog = DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = UserName
            csb.Password = Password
            con.ConnectionString = csb.ConnectionString
            con.Open()

            Dim dr As SqlClient.SqlDataReader
            artname = agvartikelcombo.SelectedItem
            ' Selects every column of the article whose cns value equals the chosen name, passed
            ' as a parameter.
            Dim cm As New SqlClient.SqlCommand("SELECT * FROM " + art + " WHERE " + cns + " = @artname", con)
            cm.Parameters.AddWithValue("@artname", artname)

            'Get Informations from Database using SqlDatareader
            dr = cm.ExecuteReader
            ' If several rows match, each one overwrites the controls, so the last row read is
            ' what stays on screen.
            While dr.Read
                ' A null image column or bytes that BytesToImage cannot turn into an image both
                ' fall back to the keinbild resource, so the picture box never keeps the previous
                ' article's image.
                If Not IsDBNull(dr("sūɢ")) Then
                    Try
                        Dim arr As Byte() = CType(dr("sūɢ"), Byte())
                        agvartikelpb.Image = FormDataLoader.BytesToImage(arr)
                    Catch exp As Exception
                        agvartikelpb.Image = Global.App.Resources.Resources2.keinbild
                    End Try
                Else
                    agvartikelpb.Image = Global.App.Resources.Resources2.keinbild
                End If
                NameTextBox2.Text = dr("jŢɯͤ")
                agvbeschreibungtb.Text = dr(bsn)
                ' Price and shipping go through ToString, so numeric columns land in the text
                ' boxes in the current culture's format.
                agvpreistb.Text = dr("uŶɦͫѲ").ToString
                ShippingTextBox.Text = dr(vsp).ToString

                ' The nen column is compared with a fixed marker value to pick the captions of the
                ' four price labels.
                If dr(nen) = "Pűɷͤ" Then
                    'EK-Preis Netto
                    agvnettolab1.Text = "Netto-Preis"
                    agvnettolab2.Text = "x"
                    agvnettolab3.Text = "x"
                    agvnettolab4.Text = "x"

                Else
                    'EK-Preis Brutto
                    agvnettolab1.Text = "x"
                    agvnettolab2.Text = "x"
                    agvnettolab3.Text = "x"
                    agvnettolab4.Text = "x"
                End If
                ' The VAT label shows the stored value followed by a fixed suffix.
                VatLabel.Text = dr("iŴɱ͵").ToString + """Ĥ"
                AccountCheckBox.Checked = False

                ' The rle value chooses the invoicing mode. 1 selects agvrgradio. 2 and 3 both
                ' select the delivery-note radio and differ only in whether EnclosureCheckBox is
                ' checked. Any other value leaves the radios as they were.
                Select Case dr(rle)
                    Case 1
                        agvrgradio.Checked = True
                    Case 2
                        DeliveryNoteRadioButton.Checked = True
                        EnclosureCheckBox.Checked = False
                    Case 3
                        DeliveryNoteRadioButton.Checked = True
                        EnclosureCheckBox.Checked = True
                End Select
                ' The combo is zero-based while rle starts at 1, so for example rle 3 selects
                ' index 2. A value such as 0 gives index -1, and larger values can fall outside
                ' the list.
                agvrechnungslegungscombo.SelectedIndex = dr(rle) - 1
            End While
            ' Quantity is reset after every article load. When AutoRefresh is on, this also fires
            ' the quantity TextChanged handler and shows the save button.
            QuantityTextBox.Text = "0"
            dr.Close()


            '### Parameter Res/Ver/Anw ##########################################################
            cm = New SqlClient.SqlCommand("SELECT " + vaa + " FROM " + art + " WHERE " + cns + " = @artname", con)
            ' Reads the article's stored term-group value from column vaa in a single-value query.
            cm.Parameters.AddWithValue("@artname", artname)
            ' Stepping to 0 and then to 1 guarantees at least one real index change, so
            ' TermGroupComboBox's SelectedIndexChanged handlers run before the stored value is
            ' applied. This requires the combo to hold at least two items.
            TermGroupComboBox.SelectedIndex = 0
            TermGroupComboBox.SelectedIndex = 1
            TermGroupComboBox.SelectedItem = cm.ExecuteScalar
            ' The two extra parameter boxes, their labels and picture appear only in contract mode
            ' 1 and only for the two article names listed. In that case both boxes are reset to
            ' "0" and the quantity is recalculated from them. Every other case hides the same six
            ' controls.
            If ContractMode = 1 Then
                Select Case artname
                    Case "BŅɕ̯в", "BŅɕ̯е"
                        agvparametertb1.Visible = True
                        agvparametertb2.Visible = True
                        agvparameterlab1.Visible = True
                        agvparameterlab2.Visible = True
                        agvparameterlab3.Visible = True
                        agvparameterpb.Visible = True
                        agvparametertb1.Text = "0"
                        agvparametertb2.Text = "0"
                        FormDataLoader.RecalculateQuantity()
                    Case Else
                        agvparametertb1.Visible = False
                        agvparametertb2.Visible = False
                        agvparameterlab1.Visible = False
                        agvparameterlab2.Visible = False
                        agvparameterlab3.Visible = False
                        agvparameterpb.Visible = False
                End Select
            Else
                agvparametertb1.Visible = False
                agvparametertb2.Visible = False
                agvparameterlab1.Visible = False
                agvparameterlab2.Visible = False
                agvparameterlab3.Visible = False
                agvparameterpb.Visible = False
            End If

            '### Parameter Abrechnung (Prozente) ##########################################################
            cm = New SqlClient.SqlCommand("SELECT " + brd + " FROM " + art + " WHERE " + cns + " = @artname", con)
            ' If column brd of the article equals agl, the discount field gets a fixed value.
            ' Otherwise it gets a default read from the environment table.
            cm.Parameters.AddWithValue("@artname", artname)
            If cm.ExecuteScalar = agl Then
                agvarabatttb.Text = "4įȲ̱"
            Else
                'Standardwert
                'Parameter aus DB holen
                cm = New SqlClient.SqlCommand("SELECT lndroḟīɕȽ FROM Envrionment", con)
                ' The environment default is formatted with the same FormatFixedLengthCode
                ' arguments, 5 and 2, that the price and discount fields use on leave.
                agvarabatttb.Text = FormDataLoader.FormatFixedLengthCode(cm.ExecuteScalar, 5, 2)
            End If
            cm = New SqlClient.SqlCommand("SELECT " + rle + " FROM " + art + " WHERE " + cns + " = @artname", con)
            cm.Parameters.AddWithValue("@artname", artname)
            dr = cm.ExecuteReader
            con.Close()

            ' Recalculation runs last, after every field has been filled from the new article. It
            ' is not gated by AutoRefresh, unlike the row checkbox handlers.
            Call FormDataLoader.CalculateInvoice()
        Catch ex As Exception
            ' A failure at any step stops the load at that point, and the controls already filled
            ' keep their new values.
            FormDataLoader.ReportError(ex)
        End Try
    End Sub


#Region "Eingabe und Tests"


    ''' <summary>
    ''' TextChanged also fires when the loader writes the field, so AutoRefresh is what keeps
    ''' loading from showing the save button.
    ''' </summary>
    Private Sub ShowSaveButton01(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NameTextBox2.TextChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' On leave, ampersands are stripped from the name. No recalculation follows, because the name
    ''' does not feed the invoice calculation.
    ''' </summary>
    Private Sub FormatNameText2(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameTextBox2.Leave
        NameTextBox2.Text = FormDataLoader.RemoveAmpersands(NameTextBox2.Text)
    End Sub

    Private Sub ShowSaveButton02(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvbeschreibungtb.TextChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Same ampersand stripping for the description, also without recalculation.
    ''' </summary>
    Private Sub FormatDescriptionText(ByVal sender As Object, ByVal e As System.EventArgs) Handles agvbeschreibungtb.Leave
        agvbeschreibungtb.Text = FormDataLoader.RemoveAmpersands(agvbeschreibungtb.Text)
    End Sub

    Private Sub ShowSaveButton03(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvlieferscheincb.CheckedChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButton04(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvparametertb1.TextChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    Private Sub ShowSaveButton05(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvparametertb2.TextChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Reduces the first parameter to what ExtractDigitsKey keeps, then recomputes the quantity
    ''' derived from both parameter boxes.
    ''' </summary>
    Private Sub FormatParameter1Text(ByVal sender As Object, ByVal e As System.EventArgs) Handles agvparametertb1.Leave
        agvparametertb1.Text = FormDataLoader.ExtractDigitsKey(agvparametertb1.Text)
        FormDataLoader.RecalculateQuantity()
    End Sub

    ''' <summary>
    ''' Same as the first parameter, for the second box.
    ''' </summary>
    Private Sub FormatParameter2Text(ByVal sender As Object, ByVal e As System.EventArgs) Handles agvparametertb2.Leave
        agvparametertb2.Text = FormDataLoader.ExtractDigitsKey(agvparametertb2.Text)
        FormDataLoader.RecalculateQuantity()
    End Sub

    Private Sub ShowSaveButton06(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuantityTextBox.TextChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' The quantity is cleaned with ExtractDigitsKey, and the invoice is then recalculated whatever
    ''' AutoRefresh is.
    ''' </summary>
    Private Sub FormatQuantityText(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuantityTextBox.Leave
        QuantityTextBox.Text = FormDataLoader.ExtractDigitsKey(QuantityTextBox.Text)
        Call FormDataLoader.CalculateInvoice()
    End Sub


    Private Sub ShowSaveButton07(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvpreistb.TextChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' The price is normalised with FormatFixedLengthCode(…, 5, 2) before the invoice is
    ''' recalculated from it.
    ''' </summary>
    Private Sub FormatPriceText(ByVal sender As Object, ByVal e As System.EventArgs) Handles agvpreistb.Leave
        agvpreistb.Text = FormDataLoader.FormatFixedLengthCode(agvpreistb.Text, 5, 2)
        Call FormDataLoader.CalculateInvoice()
    End Sub

    Private Sub ShowSaveButton08(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvarabatttb.TextChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' After formatting, a value above 100 empties the field. For example, 150 is cleared and 100
    ''' is kept. The invoice is recalculated either way, with the emptied field in the first case.
    ''' </summary>
    Private Sub FormatDiscountText(ByVal sender As Object, ByVal e As System.EventArgs) Handles agvarabatttb.Leave
        agvarabatttb.Text = FormDataLoader.FormatFixedLengthCode(agvarabatttb.Text, 5, 2)
        If CDec(agvarabatttb.Text) > 100 Then
            agvarabatttb.Text = ""
        End If
        Call FormDataLoader.CalculateInvoice()
    End Sub

    Private Sub ShowSaveButton09(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DiscountTextBox.TextChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Same formatting and the same cap of 100 as the article discount, applied to DiscountTextBox.
    ''' </summary>
    Private Sub FormatMrDiscountText(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiscountTextBox.Leave
        DiscountTextBox.Text = FormDataLoader.FormatFixedLengthCode(DiscountTextBox.Text, 5, 2)
        If CDec(DiscountTextBox.Text) > 100 Then
            DiscountTextBox.Text = ""
        End If
        Call FormDataLoader.CalculateInvoice()
    End Sub
    Private Sub ShowSaveButton10(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SRebateTextBox.TextChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Same formatting and the same cap of 100, applied to SRebateTextBox.
    ''' </summary>
    Private Sub FormatSrDiscountText(ByVal sender As Object, ByVal e As System.EventArgs) Handles SRebateTextBox.Leave
        SRebateTextBox.Text = FormDataLoader.FormatFixedLengthCode(SRebateTextBox.Text, 5, 2)
        If CDec(SRebateTextBox.Text) > 100 Then
            SRebateTextBox.Text = ""
        End If
        Call FormDataLoader.CalculateInvoice()
    End Sub
    Private Sub ShowSaveButton11(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShippingTextBox.TextChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Shipping gets the same fixed-length formatting as the price, followed by recalculation, with
    ''' no upper cap.
    ''' </summary>
    Private Sub FormatShippingText(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShippingTextBox.Leave
        ShippingTextBox.Text = FormDataLoader.FormatFixedLengthCode(ShippingTextBox.Text, 5, 2)
        Call FormDataLoader.CalculateInvoice()
    End Sub
    ''' <summary>
    ''' Unlike the Leave handlers, this recalculates only while AutoRefresh is true. The index set
    ''' by LoadArticleDetails therefore recalculates here only when that flag is on.
    ''' </summary>
    Private Sub ShowSaveAndRecalculate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvrechnungslegungscombo.SelectedIndexChanged
        If AutoRefresh Then
            agvspeichernbutton.Visible = True
            Call FormDataLoader.CalculateInvoice()
        End If
    End Sub

    ''' <summary>
    ''' EnclosureCheckBox is hidden while agvrgradio is checked and shown otherwise. Its checked
    ''' state is not changed here.
    ''' </summary>
    Private Sub ToggleBeilsByRadio1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles agvrgradio.CheckedChanged
        If agvrgradio.Checked Then
            EnclosureCheckBox.Visible = False
        Else
            EnclosureCheckBox.Visible = True
        End If
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Visibility follows agvrgradio's state here too, so a change on either radio yields the same
    ''' result.
    ''' </summary>
    Private Sub ToggleBeilsByRadio2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeliveryNoteRadioButton.CheckedChanged
        If agvrgradio.Checked Then
            EnclosureCheckBox.Visible = False
        Else
            EnclosureCheckBox.Visible = True
        End If
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Toggling the enclosure option only marks the form as changed. It does not trigger
    ''' recalculation.
    ''' </summary>
    Private Sub ShowSaveButton12(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnclosureCheckBox.CheckedChanged
        If AutoRefresh Then agvspeichernbutton.Visible = True
    End Sub


#End Region

#End Region


#End Region
#End Region
End Class
