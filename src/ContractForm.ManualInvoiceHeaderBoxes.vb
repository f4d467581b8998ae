Imports System.Math
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class ContractForm
    Inherits Form

#Region "Man Fak Handles KOMP3"

    ''' <summary>
    ''' Each Leave handler in this region writes its box's text back after passing it through
    ''' FormDataLoader.RemoveAmpersands, so the form and later saves only see the cleaned text.
    ''' </summary>
    Private Sub FormatBemboxField(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakbembox.Leave
        manfakbembox.Text = FormDataLoader.RemoveAmpersands(manfakbembox.Text)
    End Sub

    Private Sub FormatFussField(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakfussbox.Leave
        manfakfussbox.Text = FormDataLoader.RemoveAmpersands(manfakfussbox.Text)
    End Sub

    ''' <summary>
    ''' Changing the first date picker recomputes pickers 2 to 5 as day offsets from it, read from
    ''' the database. The recomputation runs only while IsReadOnly is True.
    ''' OnCustomerSelectionChanged clears that flag while it fills the pickers from a stored record,
    ''' so loading a record never recomputes dates.
    ''' </summary>
    Private Sub ShiftDatesFromFirstPicker(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakrgpicker1.ValueChanged

        If IsReadOnly = True Then


            ' The flag is cleared before any picker is set. When pickers 2 and 4 raise their own
            ' ValueChanged events, their handlers see False and skip their own queries, so one
            ' user edit produces a single recomputation.
            IsReadOnly = False

            Try

                Dim conn As New SqlConnection()

                Dim builder As New SqlConnectionStringBuilder()
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password

                conn.ConnectionString = builder.ConnectionString

                conn.Open()

                'ANFANG INPUTS


                Dim command As New SqlCommand("" _
                               ,
                               conn)

                Dim SQLREADER As SqlDataReader = command.ExecuteReader

                ' The pickers are set once per row the reader returns, so with several rows the
                ' last row wins. With no rows, pickers 2 to 5 keep their previous dates.
                While SQLREADER.Read
                    ' Example: picker 1 on 1 March and an offset of 14 put picker 2 on 15 March.
                    manfakrgpicker2.Value = manfakrgpicker1.Value.AddDays(SQLREADER("fak4famzPre"))
                    ' Pickers 3 to 5 add further offsets onto the same base rather than onto each
                    ' other's pickers. Example: offsets 14 and 30 place picker 3 44 days after
                    ' picker 1.
                    manfakrgpicker3.Value = manfakrgpicker1.Value.AddDays(SQLREADER("") + SQLREADER(""))
                    manfakrgpicker4.Value = manfakrgpicker1.Value.AddDays(SQLREADER("") + SQLREADER(""))
                    manfakrgpicker5.Value = manfakrgpicker1.Value.AddDays(SQLREADER("") + SQLREADER("") + SQLREADER(""))


                End While

                SQLREADER.Close()
                conn.Close()
            Catch ex As Exception
                ' A failed connection, query or conversion is reported here. Execution then
                ' continues below, so the flag is still restored.
                FormDataLoader.ReportError(ex)

            End Try

            ' The flag is set back and the save button is shown even after a failure, because the
            ' user's own change to picker 1 still needs saving.
            IsReadOnly = True
            manfakspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' This handler works like the picker 1 handler but takes picker 2 as the base. It moves only
    ''' pickers 3 to 5 and leaves picker 1 untouched.
    ''' </summary>
    Private Sub ShiftDatesFromSecondPicker(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakrgpicker2.ValueChanged

        If IsReadOnly = True Then

            IsReadOnly = False

            Try

                Dim conn As New SqlConnection()

                Dim builder As New SqlConnectionStringBuilder()
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password

                conn.ConnectionString = builder.ConnectionString

                conn.Open()

                'ANFANG INPUTS


                Dim command As New SqlCommand("", conn)

                Dim SQLREADER As SqlDataReader = command.ExecuteReader

                While SQLREADER.Read
                    manfakrgpicker3.Value = manfakrgpicker2.Value.AddDays(SQLREADER(""))
                    manfakrgpicker4.Value = manfakrgpicker2.Value.AddDays(SQLREADER("fakrgpickerVZuAuftrNoch"))
                    ' Picker 5 adds its offset on top of picker 4's offset, so the two keep their
                    ' spacing. Example: offsets 10 and 7 place picker 4 10 days and picker 5 17
                    ' days after picker 2.
                    manfakrgpicker5.Value = manfakrgpicker2.Value.AddDays(SQLREADER("fakrgpickerVZuAuftrNoch") + SQLREADER(""))


                End While

                SQLREADER.Close()
                conn.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)

            End Try
            IsReadOnly = True
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Picker 3 has no dependent pickers, so a change here only marks the record as modified.
    ''' </summary>
    Private Sub ShowSaveButtonIfEnabled(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakrgpicker3.ValueChanged
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' A change to picker 4 moves only picker 5, using one offset column. Example: an offset of 30
    ''' places picker 5 30 days after picker 4.
    ''' </summary>
    Private Sub ShiftDateFromFourthPicker(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakrgpicker4.ValueChanged

        If IsReadOnly = True Then

            IsReadOnly = False

            Try

                Dim conn As New SqlConnection()

                Dim builder As New SqlConnectionStringBuilder()
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password

                conn.ConnectionString = builder.ConnectionString

                conn.Open()


                'ANFANG INPUTS


                Dim command As New SqlCommand("" _
                               , conn)

                Dim SQLREADER As SqlDataReader = command.ExecuteReader

                While SQLREADER.Read
                    manfakrgpicker5.Value = manfakrgpicker4.Value.AddDays(SQLREADER("fak4MonatPre"))


                End While

                SQLREADER.Close()
                conn.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)

            End Try
            IsReadOnly = True
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Picker 5 is the last picker in the chain, so a change here only reveals the save button.
    ''' </summary>
    Private Sub ShowSaveButtonAfterFourthPicker(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakrgpicker5.ValueChanged
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Checking manfakrgradio hides every bank field and the bank data button. Nothing here shows
    ''' them again. ShowAccountFields does that, through the other radio's CheckedChanged event.
    ''' </summary>
    Private Sub ToggleAccountFieldsVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakrgradio.CheckedChanged


        If manfakrgradio.Checked = True Then
            RuleCheckBox.Visible = False
            manfakktotb.Visible = False
            manfakbanktb.Visible = False
            BankCodeTextBox.Visible = False
            manfakinhabertb.Visible = False
            manfakinhaberlab.Visible = False
            manfakbanklab.Visible = False
            manfakblzlab.Visible = False
            manfakktonrlab.Visible = False
            manfakbankdatenbutton.Visible = False
        End If

        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' The test reads manfakrgradio, not this handler's own radio. The bank fields therefore appear
    ''' whenever manfakrgradio is unchecked, whichever radio raised the event.
    ''' </summary>
    Private Sub ShowAccountFields(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfaklsradio.CheckedChanged
        If manfakrgradio.Checked = False Then
            RuleCheckBox.Visible = True
            manfakktotb.Visible = True
            manfakbanktb.Visible = True
            BankCodeTextBox.Visible = True
            manfakinhabertb.Visible = True
            manfakinhaberlab.Visible = True
            manfakbanklab.Visible = True
            manfakblzlab.Visible = True
            manfakktonrlab.Visible = True
            manfakbankdatenbutton.Visible = True
        End If

        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If

    End Sub

    Private Sub ShowSaveButtonOnChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles RuleCheckBox.CheckedChanged

        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If

    End Sub


    Private Sub FormatTotalText(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakktotb.Leave
        manfakktotb.Text = FormDataLoader.RemoveAmpersands(manfakktotb.Text)
    End Sub

    Private Sub FormatBankText(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakbanktb.Leave
        manfakbanktb.Text = FormDataLoader.RemoveAmpersands(manfakbanktb.Text)

    End Sub

    Private Sub FormatAccountHolderText(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakinhabertb.Leave
        manfakinhabertb.Text = FormDataLoader.RemoveAmpersands(manfakinhabertb.Text)

    End Sub

    Private Sub FormatBankCodeText(ByVal sender As Object, ByVal e As System.EventArgs) Handles BankCodeTextBox.Leave
        BankCodeTextBox.Text = FormDataLoader.RemoveAmpersands(BankCodeTextBox.Text)
    End Sub

    ''' <summary>
    ''' Fills the four bank boxes from the database for the customer whose number is shown in
    ''' CustomerNumberLabel2. It reuses the label text that OnCustomerSelectionChanged wrote.
    ''' </summary>
    Private Sub LoadCustomerDetails2(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakbankdatenbutton.Click
        FormDataLoader.ResetSearchBox()

        Try

            ' The label is set to "Kundennummer : " plus the number, and that prefix is exactly 15
            ' characters long. Skipping 15 characters leaves only the number, so "Kundennummer :
            ' 4711" gives "4711". A shorter text makes Substring throw, which is reported below.
            Dim KONTONR As String = CustomerNumberLabel2.Text.Substring(15, CustomerNumberLabel2.Text.Length - 15)

            Dim conn As New SqlConnection()

            Dim builder As New SqlConnectionStringBuilder()
            builder.DataSource = ServerName
            builder.InitialCatalog = DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = UserName
            builder.Password = Password

            conn.ConnectionString = builder.ConnectionString

            conn.Open()


            'ANFANG INPUTS


            Dim command As New SqlCommand("" & KONTONR & "&", conn)

            Dim SQLREADER As SqlDataReader = command.ExecuteReader

            ' Each returned row overwrites the four boxes, so the last row wins. With no rows, the
            ' boxes keep whatever they held.
            While SQLREADER.Read
                manfakktotb.Text = SQLREADER("KONTONR")
                BankCodeTextBox.Text = SQLREADER("")
                manfakbanktb.Text = SQLREADER("sqlbem")
                manfakinhabertb.Text = SQLREADER("Inhaber")

            End While

            SQLREADER.Close()
            conn.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)

        End Try

        ' The save button appears whether or not the lookup succeeded, because a click may already
        ' have changed the boxes.
        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Selecting no skonto only hides the percent and days fields. Their text is kept, so switching
    ''' back shows the old values again.
    ''' </summary>
    Private Sub ToggleSkontoFieldsOnNoSkonto(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfaknoskontoradio.CheckedChanged
        If manfaknoskontoradio.Checked = True Then

            manfakskontoprozenttb.Visible = False
            manfakskontotagetb.Visible = False
            manfakskontolab2.Visible = False
            manfakskontolab3.Visible = False
            manfakskontolab1.Visible = False
        End If

        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Selecting skonto shows its fields. Default values are fetched only when the percent box
    ''' currently converts to exactly 0, so a nonzero percent the user entered is never overwritten.
    ''' </summary>
    Private Sub LoadSkontoFields(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakskontoradio.CheckedChanged
        If manfakskontoradio.Checked = True Then

            manfakskontoprozenttb.Visible = True
            manfakskontotagetb.Visible = True
            manfakskontolab2.Visible = True
            manfakskontolab3.Visible = True
            manfakskontolab1.Visible = True
            ' This query runs regardless of IsReadOnly. The check therefore also applies when
            ' OnCustomerSelectionChanged checks this radio during loading.
            If CDec(manfakskontoprozenttb.Text) = 0 Then

                Try

                    Dim conn As New SqlConnection()

                    Dim builder As New SqlConnectionStringBuilder()
                    builder.DataSource = ServerName
                    builder.InitialCatalog = DatabaseName
                    builder.IntegratedSecurity = False
                    builder.UserID = UserName
                    builder.Password = Password

                    conn.ConnectionString = builder.ConnectionString

                    conn.Open()


                    'ANFANG INPUTS    


                    Dim command As New SqlCommand("", conn)

                    Dim SQLREADER As SqlDataReader = command.ExecuteReader

                    While SQLREADER.Read
                        manfakskontoprozenttb.Text = SQLREADER("")
                        manfakskontotagetb.Text = SQLREADER("")

                    End While

                    SQLREADER.Close()
                    conn.Close()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)

                End Try

            End If
        End If

        If IsReadOnly = True Then
            manfakspeichernbutton.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' The text is first normalised by FormDataLoader.FormatFixedLengthCode. Any value above 99 is
    ''' then replaced by a message, so 99 stays and 120 becomes the message text.
    ''' </summary>
    Private Sub ValidateSkontoPercent(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakskontoprozenttb.Leave
        manfakskontoprozenttb.Text = FormDataLoader.FormatFixedLengthCode(manfakskontoprozenttb.Text, 3, 2)

        If CDec(manfakskontoprozenttb.Text) > 99 Then
            manfakskontoprozenttb.Text = "<Zahl darf nicht größer als 99 sein>"
        End If
    End Sub

    ''' <summary>
    ''' The digits kept by FormDataLoader.ExtractDigitsKey are shown as "0" when they come out below
    ''' 1. A zero in this box matches the value that OnCustomerSelectionChanged reads from fakstage
    ''' as no skonto.
    ''' </summary>
    Private Sub ValidateSkontoDays(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakskontotagetb.Leave
        Dim zahl As String = FormDataLoader.ExtractDigitsKey(manfakskontotagetb.Text)

        If CInt(zahl) < 1 Then
            zahl = "0"
        End If

        manfakskontotagetb.Text = zahl
    End Sub
#End Region

    ''' <summary>
    ''' Loads the selected header row into every header control and then loads its positions.
    ''' IsReadOnly stays False while loading, so the ValueChanged and CheckedChanged events raised
    ''' here neither recompute dates nor reveal the save button.
    ''' </summary>
    Private Sub OnCustomerSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fakrgmangrid.SelectionChanged

        IsReadOnly = False

        ' A header is loaded only when exactly one row is selected. With none or several selected,
        ' only the navigator is hidden and the controls keep the previous record.
        If fakrgmangrid.SelectedRows.Count = 1 Then


            manfaknavigator.Visible = True

            Try

                Dim conn As New SqlConnection()

                Dim builder As New SqlConnectionStringBuilder()
                builder.DataSource = ServerName
                builder.InitialCatalog = DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = UserName
                builder.Password = Password

                conn.ConnectionString = builder.ConnectionString

                conn.Open()


                'AUSWAHL DEM DATAGRIDVIEW FESTHALTEN

                CurrentInvoiceId = fakrgmangrid.SelectedCells.Item(0).Value

                ' The ID comes from the first selected cell and is joined into the command text.
                ' Only the row with that ID is read.
                Dim command As New SqlCommand("SELECT * FROM rgmankopf WHERE ID = " _
                               & CurrentInvoiceId.ToString, conn)

                Dim SQLREADER As SqlDataReader = command.ExecuteReader

                While SQLREADER.Read

                    manfaknamlab.Text = SQLREADER("Name")
                    manfakvornamlab.Text = SQLREADER("Vorname")
                    manfakanschriftlab.Text = SQLREADER("Adresse")
                    ' The reader values are joined with "+" and spaces into one line, holding the
                    ' postcode and city fields and the country.
                    manfakortlab.Text = SQLREADER("PLZOrt") + " " + SQLREADER("Ort") + " " + SQLREADER("Land")
                    ' This prefix is the 15 characters that LoadCustomerDetails2 strips off before
                    ' using the number.
                    CustomerNumberLabel2.Text = "Kundennummer : " + SQLREADER("Kundennummer")

                    manfakbembox.Text = SQLREADER("faksBem")

                    manfakrgpicker1.Value = SQLREADER("Datum")
                    manfakrgpicker2.Value = SQLREADER("Lieferdatum")
                    manfakrgpicker3.Value = SQLREADER("Zahlungsziel")
                    manfakrgpicker4.Value = SQLREADER("Skontodatum")
                    manfakrgpicker5.Value = SQLREADER("Mahndatum")

                    ' Any value other than "Ja" checks manfakrgradio. The radio's CheckedChanged
                    ' event then hides or shows the bank fields to match the record.
                    If SQLREADER("faksLieferschein") = "Ja" Then
                        manfaklsradio.Checked = True
                    Else
                        manfakrgradio.Checked = True
                    End If


                    If SQLREADER("faksRegel") = "Ja" Then
                        RuleCheckBox.Checked = True
                    Else
                        RuleCheckBox.Checked = False
                    End If

                    manfakktotb.Text = SQLREADER("fakskonu")
                    BankCodeTextBox.Text = SQLREADER("faksblz")
                    manfakbanktb.Text = SQLREADER("fakssqlbem")
                    manfakinhabertb.Text = SQLREADER("faksInhaber")

                    ' A stored fakstage of 0 means no skonto. If checking manfakskontoradio here
                    ' raises LoadSkontoFields, any defaults it loads are overwritten, because the
                    ' record's percent and days are written on the next lines.
                    If CDec(SQLREADER("fakstage")) = 0 Then
                        manfaknoskontoradio.Checked = True
                    Else
                        manfakskontoradio.Checked = True
                    End If
                    manfakskontoprozenttb.Text = SQLREADER("faksProzent")
                    manfakskontotagetb.Text = SQLREADER("fakstage")

                    manfakfussbox.Text = SQLREADER("faksFuss")



                End While

                SQLREADER.Close()
                conn.Close()

                If fakrgmangrid.SelectedRows.Count > 1 Then
                    KryptonButton78.Visible = False
                Else
                    KryptonButton78.Visible = True
                End If

                ' Positions are loaded only after the header read has finished and its connection
                ' is closed.
                FormDataLoader.LoadPositionGrid()

            Catch ex As Exception

            End Try

        Else


            manfaknavigator.Visible = False

        End If

        ' A freshly loaded record has no unsaved changes, so the save button is hidden. Setting
        ' IsReadOnly back to True then lets later user edits reveal the button again.
        manfakspeichernbutton.Visible = False

        IsReadOnly = True

        ' Buttons 81 to 83 depend only on whether anything is selected. They stay visible during a
        ' multi-row selection, even though no header was loaded for it.
        Dim auswlen As Integer = fakrgmangrid.SelectedRows.Count

        If auswlen = 0 Then
            KryptonButton81.Visible = False
            KryptonButton82.Visible = False
            KryptonButton83.Visible = False

        Else
            KryptonButton81.Visible = True
            KryptonButton82.Visible = True
            KryptonButton83.Visible = True

        End If


    End Sub

    ''' <summary>
    ''' Selecting a row in the position grid refreshes the detail boxes through ShowSelectedDetails.
    ''' </summary>
    Private Sub OnReloadClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles fakrgmanposgrid.SelectionChanged
        ShowSelectedDetails()
    End Sub
End Class
