Partial Module FormDataLoader

    ''' <summary>
    ''' Sets the quantity to the product of the two parameter boxes, writes a matching description
    ''' line, and then recalculates through CalculateInvoice. There is no Try here, so non-numeric
    ''' parameter text makes CInt throw to the caller.
    ''' </summary>
    Public Sub RecalculateQuantity()

        Dim lzusatzinfo As String = StringDecoder.Decode("")

        ' For example, parameters 3 and 4 put 12 into the quantity box.
        My.Forms.ContractForm.QuantityTextBox.Text = CInt(My.Forms.ContractForm.agvparametertb1.Text) * CInt(My.Forms.ContractForm.agvparametertb2.Text)

        ' A first parameter of 1 is left out of the description, so only the second value and the
        ' decoded suffix appear. Otherwise both values appear, joined by a decoded separator.
        If CInt(My.Forms.ContractForm.agvparametertb1.Text) = 1 Then
            lzusatzinfo = StringDecoder.Decode("") & My.Forms.ContractForm.agvparametertb2.Text & StringDecoder.Decode("#ůɬ")
        Else
            lzusatzinfo = My.Forms.ContractForm.agvparametertb1.Text & StringDecoder.Decode("") & My.Forms.ContractForm.agvparametertb2.Text & StringDecoder.Decode("#ůɬ")
        End If

        My.Forms.ContractForm.agvbeschreibungtb.Text = lzusatzinfo

        CalculateInvoice()

    End Sub

    ''' <summary>
    ''' Ticks the twelve month boxes covered by the term. It starts at the selected start month and
    ''' runs for the duration combo's selected index plus one months, wrapping past December once.
    ''' </summary>
    Public Sub CheckRunMonths()

        Dim liter, ln As Long
        Dim lmonat, i As Integer

        ln = CInt(My.Forms.ContractForm.agvbeginnmonatcombo.SelectedItem)
        ' The duration is taken from the combo's position, not from its text. With nothing
        ' selected the index is -1, the loop condition fails at once, and all boxes stay cleared.
        liter = My.Forms.ContractForm.TermDurationComboBox.SelectedIndex
        lmonat = ln

        ' Clearing every box first means months from an earlier term do not stay ticked.
        My.Forms.ContractForm.RowCheckBox01.Checked = False
        My.Forms.ContractForm.RowCheckBox02.Checked = False
        My.Forms.ContractForm.RowCheckBox03.Checked = False
        My.Forms.ContractForm.RowCheckBox04.Checked = False
        My.Forms.ContractForm.RowCheckBox05.Checked = False
        My.Forms.ContractForm.RowCheckBox06.Checked = False
        My.Forms.ContractForm.RowCheckBox07.Checked = False
        My.Forms.ContractForm.RowCheckBox08.Checked = False
        My.Forms.ContractForm.RowCheckBox09.Checked = False
        My.Forms.ContractForm.RowCheckBox10.Checked = False
        My.Forms.ContractForm.RowCheckBox11.Checked = False
        My.Forms.ContractForm.RowCheckBox12.Checked = False

        ' For example, start month 11 and index 3 visit 11, 12, 13 and 14, which map to November,
        ' December, January and February.
        Do While lmonat <= ln + liter

            i = lmonat

            ' Only one 12 is subtracted, so a month number above 24 matches no box and is skipped.
            If i > 12 Then
                i = i - 12
            End If

            If i = 1 Then     'Januar
                My.Forms.ContractForm.RowCheckBox01.Checked = True
            End If

            If i = 2 Then     'Februar
                My.Forms.ContractForm.RowCheckBox02.Checked = True
            End If

            If i = 3 Then     'Maerz
                My.Forms.ContractForm.RowCheckBox03.Checked = True
            End If

            If i = 4 Then     'April
                My.Forms.ContractForm.RowCheckBox04.Checked = True
            End If

            If i = 5 Then     'Mai
                My.Forms.ContractForm.RowCheckBox05.Checked = True
            End If

            If i = 6 Then     'Juni
                My.Forms.ContractForm.RowCheckBox06.Checked = True
            End If

            If i = 7 Then     'Juli
                My.Forms.ContractForm.RowCheckBox07.Checked = True
            End If

            If i = 8 Then     'August
                My.Forms.ContractForm.RowCheckBox08.Checked = True
            End If

            If i = 9 Then     'September
                My.Forms.ContractForm.RowCheckBox09.Checked = True
            End If

            If i = 10 Then     'Oktober
                My.Forms.ContractForm.RowCheckBox10.Checked = True
            End If

            If i = 11 Then     'November
                My.Forms.ContractForm.RowCheckBox11.Checked = True
            End If

            If i = 12 Then     'Dezember
                My.Forms.ContractForm.RowCheckBox12.Checked = True
            End If

            lmonat = lmonat + 1

        Loop

    End Sub

    ''' <summary>
    ''' Looks up the artikelnummer of the article with the given ID. On any error it reports the
    ''' exception and returns the decoded initial value of ls.
    ''' </summary>
    Public Function QueryStringById(ByVal liid As Long) As String

        Dim ls, lkommand As String
        Dim ldbsverbindung As SqlClient.SqlConnection
        Dim ldbsbuilder As SqlClient.SqlConnectionStringBuilder
        Dim lsqlcommand As SqlClient.SqlCommand

        ls = StringDecoder.Decode("")

        Try

            ldbsverbindung = New SqlClient.SqlConnection
            ldbsbuilder = New SqlClient.SqlConnectionStringBuilder
            ldbsbuilder.DataSource = My.Forms.ContractForm.ServerName
            ldbsbuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            ldbsbuilder.IntegratedSecurity = False
            ldbsbuilder.UserID = My.Forms.ContractForm.UserName
            ldbsbuilder.Password = My.Forms.ContractForm.Password
            ldbsverbindung.ConnectionString = ldbsbuilder.ConnectionString
            ldbsverbindung.Open()

            ' The numeric id is placed inside quotes in the SQL text, and the closing part comes
            ' from a decoded fragment.
            lkommand = "SELECT artikelnummer FROM artikel WHERE ID='" & CStr(liid.ToString) & StringDecoder.Decode("&")

            lsqlcommand = New SqlClient.SqlCommand(lkommand, ldbsverbindung)
            ls = CStr(lsqlcommand.ExecuteScalar)
            ldbsverbindung.Close()

        Catch ex As Exception

            ReportError(ex)

        End Try

        Return ls

    End Function

    ''' <summary>
    ''' Sets name_autostart to 1 only when a decoded value under a decoded LocalMachine subkey
    ''' equals a decoded literal, and to 0 otherwise.
    ''' </summary>
    Public Sub CheckRegistryFlag()

        Dim ltast As Microsoft.Win32.RegistryKey
        Dim ls As String

        Try
            ' OpenSubKey returns Nothing for a missing key. The GetValue call below then throws,
            ' and the Catch turns that into 0.
            ltast = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(StringDecoder.Decode(""))

            ls = ltast.GetValue(StringDecoder.Decode("")).ToString

            If ls = StringDecoder.Decode("uűɱ") Then
                My.Forms.ContractForm.name_autostart = 1
            Else
                My.Forms.ContractForm.name_autostart = 0
            End If
        Catch ex As Exception
            My.Forms.ContractForm.name_autostart = 0
        End Try

    End Sub

    ''' <summary>
    ''' Returns one decimal total for the current user between two dates. On an error or a DBNull
    ''' result it returns 0.
    ''' </summary>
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

            ldbsbuilder.DataSource = My.Forms.ContractForm.ServerName
            ldbsbuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            ldbsbuilder.IntegratedSecurity = False
            ldbsbuilder.UserID = My.Forms.ContractForm.UserName
            ldbsbuilder.Password = My.Forms.ContractForm.Password
            ldbsverbindung.ConnectionString = ldbsbuilder.ConnectionString
            ldbsverbindung.Open()

            lsqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode(""), ldbsverbindung)
            ' The first scalar query yields the user id, which is then embedded as text in the
            ' main query.
            lnutzerid = CLng(lsqlcommand.ExecuteScalar)

            lkommand = StringDecoder.Decode("")

            ' The four checks cover every combination of the two diagram checkboxes, so exactly
            ' one decoded fragment is chosen.
            If My.Forms.ContractForm.DiagramCheckBox01.Checked = True And My.Forms.ContractForm.DiagramCheckBox02.Checked = True Then
                lkommand = StringDecoder.Decode("")
            End If

            If My.Forms.ContractForm.DiagramCheckBox01.Checked = True And My.Forms.ContractForm.DiagramCheckBox02.Checked = False Then
                lkommand = StringDecoder.Decode("")
            End If

            If My.Forms.ContractForm.DiagramCheckBox02.Checked = True And My.Forms.ContractForm.DiagramCheckBox01.Checked = False Then
                lkommand = StringDecoder.Decode("")
            End If

            If My.Forms.ContractForm.DiagramCheckBox01.Checked = False And My.Forms.ContractForm.DiagramCheckBox02.Checked = False Then
                lkommand = StringDecoder.Decode("")
            End If

            ' The end date is moved one day later before it is cut to 10 characters, so the bound
            ' passed is the day after mydatebis.
            lsqlcommand = New SqlClient.SqlCommand(StringDecoder.Decode("") & lnutzerid.ToString & StringDecoder.Decode("%Ņɍ͆С") & lkommand & StringDecoder.Decode("") & mydatevon.ToString.Substring(0, 10) & StringDecoder.Decode("") & mydatebis.AddDays(1).ToString.Substring(0, 10) & StringDecoder.Decode("&"), ldbsverbindung)

            ' The query runs again to read the value. DBNull gives 0.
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

    ''' <summary>
    ''' Redraws the label print preview. It assigns the background picture from resources, draws
    ''' green markers at fixed pixel positions, and adds the optional line and sender lines
    ''' according to their checkboxes.
    ''' </summary>
    Public Sub DrawLabelPreview()

        My.Forms.ContractForm.druvo_etiketten_bgpb.Image = App.Resources.Resources2.druvo_etiketten

        ' Drawing goes straight onto the image now held by the picture box, so the refresh at the
        ' end is what makes the changes visible.
        Dim g As Graphics = Graphics.FromImage(My.Forms.ContractForm.druvo_etiketten_bgpb.Image)
        Dim liarial10fett As New System.Drawing.Font(StringDecoder.Decode(""), 10, FontStyle.Bold)
        Dim liarial10normal As New System.Drawing.Font(StringDecoder.Decode(""), 10, FontStyle.Regular)

        g.DrawString(StringDecoder.Decode("`"), liarial10fett, Brushes.Green, 55, 7)
        g.DrawString(StringDecoder.Decode("c"), liarial10fett, Brushes.Green, 9, 54)
        g.DrawString(StringDecoder.Decode("b"), liarial10fett, Brushes.Green, 55, 61)
        g.DrawString(StringDecoder.Decode("e"), liarial10fett, Brushes.Green, 38, 123)
        g.DrawString(StringDecoder.Decode("d"), liarial10fett, Brushes.Green, 389, 120)
        g.DrawString(StringDecoder.Decode("g"), liarial10fett, Brushes.Green, 190, 251)

        If My.Forms.ContractForm.druvo_etiketten_liniecb.Checked = True Then
            ' The separator line runs horizontally at y 100, from x 61 to 350.
            g.DrawLine(Pens.Black, 61, 100, 350, 100)
        End If

        ' Two sender text lines are drawn 10 pixels apart, at y 78 and y 88.
        If My.Forms.ContractForm.druvo_etiketten_absendercb.Checked = True Then
            g.DrawString(StringDecoder.Decode(""), liarial10fett, Brushes.Black, 59, 78)
            g.DrawString(StringDecoder.Decode(""), liarial10fett, Brushes.Black, 59, 88)
        End If

        My.Forms.ContractForm.druvo_etiketten_bgpb.Refresh()

    End Sub

    ''' <summary>
    ''' Loads label template 1 into six text boxes and two checkboxes. It then always redraws the
    ''' preview and hides the save button, even after a load error.
    ''' </summary>
    Public Sub LoadLabelSettings()

        Dim ldbscommand As SqlClient.SqlCommand
        Dim ldbsbuilder As SqlClient.SqlConnectionStringBuilder
        Dim ldbsezd As SqlClient.SqlDataReader
        Dim ldbsverbindung As SqlClient.SqlConnection

        Try
            ldbsverbindung = New SqlClient.SqlConnection
            ldbsbuilder = New SqlClient.SqlConnectionStringBuilder
            ldbsbuilder.DataSource = My.Forms.ContractForm.ServerName
            ldbsbuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            ldbsbuilder.IntegratedSecurity = False
            ldbsbuilder.UserID = My.Forms.ContractForm.UserName
            ldbsbuilder.Password = My.Forms.ContractForm.Password
            ldbsverbindung.ConnectionString = ldbsbuilder.ConnectionString
            ldbsverbindung.Open()

            ldbscommand = New SqlClient.SqlCommand("SELECT * FROM druvo_etiketten WHERE etw_nr=1", ldbsverbindung)
            ldbsezd = ldbscommand.ExecuteReader()

            ' If several rows have etw_nr 1, the last one read wins. If there is none, the boxes
            ' keep their previous values.
            While ldbsezd.Read()

                My.Forms.ContractForm.druvo_etiketten_tba.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fİ")).ToString)
                My.Forms.ContractForm.druvo_etiketten_tbb.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĳ")).ToString)
                My.Forms.ContractForm.druvo_etiketten_tbc.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĲ")).ToString)
                My.Forms.ContractForm.druvo_etiketten_tbd.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĵ")).ToString)
                My.Forms.ContractForm.druvo_etiketten_tbe.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĴ")).ToString)
                My.Forms.ContractForm.druvo_etiketten_tbf.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fķ")).ToString)

                ' A flag column counts as set only when it equals the decoded literal. Any other
                ' value unticks the box.
                If ldbsezd.Item(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.druvo_etiketten_absendercb.Checked = True
                Else
                    My.Forms.ContractForm.druvo_etiketten_absendercb.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.druvo_etiketten_liniecb.Checked = True
                Else
                    My.Forms.ContractForm.druvo_etiketten_liniecb.Checked = False
                End If

            End While

            ldbsezd.Close()

            ldbsverbindung.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        ' The preview is drawn after loading, so it reflects the values just read.
        DrawLabelPreview()
        My.Forms.ContractForm.druvo_etiketten_speicherbutton.Visible = False

    End Sub

    ''' <summary>
    ''' Draws two 113 by 160 thumbnails of a 296-unit tall page. Each ticked element becomes a green
    ''' bar at the vertical position from its text box, scaled by 160/296. Non-numeric text makes
    ''' CDec throw, and there is no Try here.
    ''' </summary>
    Public Sub DrawRowBars()

        Dim lx1, lys As Long
        Dim lbilddaten1, lbilddaten2 As Bitmap
        Dim lzoomfaktor As Decimal
        Dim lzeichner1, lzeichner2 As Graphics
        Dim lpinsel As SolidBrush

        lys = 160
        lx1 = 296

        ' The factor is about 0.5405. For example, a position of 100 draws at y CInt(54.05) = 54,
        ' and x 26 maps to 14.
        lzoomfaktor = lys / lx1

        lbilddaten1 = New Bitmap(113, 160)
        lbilddaten2 = New Bitmap(113, 160)

        lzeichner1 = Graphics.FromImage(lbilddaten1)
        lzeichner2 = Graphics.FromImage(lbilddaten2)

        lpinsel = New SolidBrush(Color.Green)

        If My.Forms.ContractForm.CheckBoxOne.Checked = True Then
            ' The first element's bar is 60 by 20 units, which becomes 32 by 11 pixels after
            ' scaling.
            lzeichner1.FillRectangle(lpinsel, CInt(26 * lzoomfaktor), CInt(CDec(My.Forms.ContractForm.TextBoxOne.Text) * lzoomfaktor), CInt(60 * lzoomfaktor), CInt(20 * lzoomfaktor))
        End If
        If My.Forms.ContractForm.CheckBoxTwo.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(26 * lzoomfaktor), CInt(CDec(My.Forms.ContractForm.TextBoxTwo.Text) * lzoomfaktor), CInt(40 * lzoomfaktor), CInt(5 * lzoomfaktor))
        End If
        If My.Forms.ContractForm.CheckBoxThree.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(26 * lzoomfaktor), CInt(CDec(My.Forms.ContractForm.TextBoxThree.Text) * lzoomfaktor), CInt(165 * lzoomfaktor), CInt(10 * lzoomfaktor))
        End If
        If My.Forms.ContractForm.CheckBoxFour.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(134 * lzoomfaktor), CInt(CDec(My.Forms.ContractForm.TextBoxFour.Text) * lzoomfaktor), CInt(57 * lzoomfaktor), CInt(2 * lzoomfaktor))
        End If
        If My.Forms.ContractForm.CheckBoxFive.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(134 * lzoomfaktor), CInt(CDec(My.Forms.ContractForm.TextBoxFive.Text) * lzoomfaktor), CInt(57 * lzoomfaktor), CInt(2 * lzoomfaktor))
        End If
        If My.Forms.ContractForm.CheckBoxSix.Checked = True Then
            lzeichner1.FillRectangle(lpinsel, CInt(134 * lzoomfaktor), CInt(CDec(My.Forms.ContractForm.TextBoxSix.Text) * lzoomfaktor), CInt(57 * lzoomfaktor), CInt(2 * lzoomfaktor))
        End If

        ' This body block is always drawn. Its height is the page height minus the top and bottom
        ' margins from boxes seven and eight. For example, margins 50 and 40 leave 206 units,
        ' which is about 111 pixels.
        lzeichner1.FillRectangle(lpinsel, CInt(26 * lzoomfaktor), CInt(CDec(My.Forms.ContractForm.TextBoxSeven.Text) * lzoomfaktor), CInt(165 * lzoomfaktor), CInt((lx1 - CDec(My.Forms.ContractForm.TextBoxSeven.Text) - CDec(My.Forms.ContractForm.TextBoxEight.Text)) * lzoomfaktor))

        If My.Forms.ContractForm.OptionCheckBox9.Checked = True Then
            lzeichner2.FillRectangle(lpinsel, CInt(134 * lzoomfaktor), CInt(CDec(My.Forms.ContractForm.InputTextBox9.Text) * lzoomfaktor), CInt(57 * lzoomfaktor), CInt(2 * lzoomfaktor))
        End If
        If My.Forms.ContractForm.OptionCheckBox10.Checked = True Then
            lzeichner2.FillRectangle(lpinsel, CInt(134 * lzoomfaktor), CInt(CDec(My.Forms.ContractForm.InputTextBox10.Text) * lzoomfaktor), CInt(57 * lzoomfaktor), CInt(2 * lzoomfaktor))
        End If

        ' The second thumbnail's body uses margins from boxes 11 and 12, following the same
        ' formula as the first.
        lzeichner2.FillRectangle(lpinsel, CInt(26 * lzoomfaktor), CInt(CDec(My.Forms.ContractForm.InputTextBox11.Text) * lzoomfaktor), CInt(165 * lzoomfaktor), CInt((lx1 - CDec(My.Forms.ContractForm.InputTextBox11.Text) - CDec(My.Forms.ContractForm.InputTextBox12.Text)) * lzoomfaktor))

        ' New bitmaps replace the previous images each call, so nothing from an earlier drawing
        ' remains.
        My.Forms.ContractForm.dvagks1pb.Image = lbilddaten1
        My.Forms.ContractForm.dvagks2pb.Image = lbilddaten2

        My.Forms.ContractForm.dvagks1pb.Refresh()
        My.Forms.ContractForm.dvagks2pb.Refresh()

    End Sub

    ''' <summary>
    ''' Loads row template 1: twelve position values and eight flags. It then always calls
    ''' DrawRowBars and hides the save button.
    ''' </summary>
    Public Sub LoadRowSettings()

        Dim ldbscommand As SqlClient.SqlCommand
        Dim ldbsbuilder As SqlClient.SqlConnectionStringBuilder
        Dim ldbsezd As SqlClient.SqlDataReader
        Dim ldbsverbindung As SqlClient.SqlConnection

        Try
            ldbsverbindung = New SqlClient.SqlConnection
            ldbsbuilder = New SqlClient.SqlConnectionStringBuilder
            ldbsbuilder.DataSource = My.Forms.ContractForm.ServerName
            ldbsbuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            ldbsbuilder.IntegratedSecurity = False
            ldbsbuilder.UserID = My.Forms.ContractForm.UserName
            ldbsbuilder.Password = My.Forms.ContractForm.Password
            ldbsverbindung.ConnectionString = ldbsbuilder.ConnectionString
            ldbsverbindung.Open()

            ldbscommand = New SqlClient.SqlCommand("SELECT * FROM druvo_gk WHERE etw_nr=1", ldbsverbindung)
            ldbsezd = ldbscommand.ExecuteReader()

            While ldbsezd.Read()

                My.Forms.ContractForm.TextBoxOne.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fİ")).ToString)
                My.Forms.ContractForm.TextBoxTwo.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĳ")).ToString)
                My.Forms.ContractForm.TextBoxThree.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĲ")).ToString)
                My.Forms.ContractForm.TextBoxFour.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĵ")).ToString)
                My.Forms.ContractForm.TextBoxFive.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĴ")).ToString)
                My.Forms.ContractForm.TextBoxSix.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fķ")).ToString)
                My.Forms.ContractForm.TextBoxSeven.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĶ")).ToString)
                My.Forms.ContractForm.TextBoxEight.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĹ")).ToString)
                My.Forms.ContractForm.InputTextBox9.Text = CStr(ldbsezd.Item(StringDecoder.Decode("fĸ")).ToString)
                My.Forms.ContractForm.InputTextBox10.Text = CStr(ldbsezd.Item(StringDecoder.Decode("gĳȱ")).ToString)
                My.Forms.ContractForm.InputTextBox11.Text = CStr(ldbsezd.Item(StringDecoder.Decode("gĳȰ")).ToString)
                My.Forms.ContractForm.InputTextBox12.Text = CStr(ldbsezd.Item(StringDecoder.Decode("gĳȳ")).ToString)

                ' Each flag is ticked only when its column equals the decoded literal. Any other
                ' value unticks it.
                If ldbsezd.Item(StringDecoder.Decode("`İ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.CheckBoxOne.Checked = True
                Else
                    My.Forms.ContractForm.CheckBoxOne.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.CheckBoxTwo.Checked = True
                Else
                    My.Forms.ContractForm.CheckBoxTwo.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`Ĳ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.CheckBoxThree.Checked = True
                Else
                    My.Forms.ContractForm.CheckBoxThree.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.CheckBoxFour.Checked = True
                Else
                    My.Forms.ContractForm.CheckBoxFour.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`Ĵ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.CheckBoxFive.Checked = True
                Else
                    My.Forms.ContractForm.CheckBoxFive.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.CheckBoxSix.Checked = True
                Else
                    My.Forms.ContractForm.CheckBoxSix.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`Ķ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.OptionCheckBox9.Checked = True
                Else
                    My.Forms.ContractForm.OptionCheckBox9.Checked = False
                End If

                If ldbsezd.Item(StringDecoder.Decode("`Ĺ")) = StringDecoder.Decode("Pűɷͤ") Then
                    My.Forms.ContractForm.OptionCheckBox10.Checked = True
                Else
                    My.Forms.ContractForm.OptionCheckBox10.Checked = False
                End If

            End While

            ldbsezd.Close()
            ldbsverbindung.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        ' DrawRowBars reads the text boxes filled above, so it must run after loading. After a
        ' failed load it draws from whatever the boxes already hold.
        DrawRowBars()
        My.Forms.ContractForm.dvagkspeichernbutton.Visible = False

    End Sub

End Module
