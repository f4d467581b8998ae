Imports System.Data.SqlClient
Imports System.IO
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

#Region "Kundenverwaltung"

    ''' <summary>
    ''' Editing this field reveals the save button to mark the customer data as changed. The
    ''' AutoRefresh guard keeps text set while AutoRefresh is False from doing the same;
    ''' GenerateInvoiceBatch lowers the flag this way during its bulk loads.
    ''' </summary>
    Private Sub ShowSaveButtonOnLoad(sender As Object, e As EventArgs) Handles bbox3.TextChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If


    End Sub
    ''' <summary>
    ''' Looks up the code typed into bbox2 in the blz table and copies its bezeichnung into bbox3.
    ''' That assignment in turn raises bbox3.TextChanged, so the save button is shown twice by one
    ''' edit.
    ''' </summary>
    Private Sub LookupCustomerByNumber(sender As Object, e As EventArgs) Handles bbox2.TextChanged


        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True
            Try


                ' Each database handler in this class builds its own connection in the same way:
                ' SQL Server login with the form's ServerName, DatabaseName, UserName and
                ' Password.
                Dim con As New SqlConnection

                Dim conString As SqlConnectionStringBuilder

                Dim read_command As SqlCommand

                conString = New SqlConnectionStringBuilder

                Dim sqlcmd As String = StringDecoder.Decode("")

                conString.DataSource = ServerName
                conString.InitialCatalog = DatabaseName
                ' Integrated Security is switched off so that the UserID/Password pair is what
                ' authenticates.
                conString.IntegratedSecurity = False
                conString.UserID = UserName
                conString.Password = Password
                con.ConnectionString = conString.ConnectionString
                con.Open()

                ' Single quotes in the typed code are doubled so the text stays a single string
                ' literal inside the query.
                read_command = New SqlCommand("SELECT bezeichnung FROM blz WHERE blz = '" & bbox2.Text.Replace("'", "''") & StringDecoder.Decode("&"), con)
                ' ExecuteScalar returns Nothing when no blz row matches, so an unknown code leaves
                ' bbox3 as it was. The query then runs a second time to fetch the value that is
                ' assigned.
                If Not IsNothing(read_command.ExecuteScalar()) Then
                    bbox3.Text = read_command.ExecuteScalar()

                End If

                con.Close()


            Catch ex As Exception

                ' Any failure while connecting or querying is passed to
                ' FormDataLoader.ReportError, so typing in the field never throws to the UI.
                FormDataLoader.ReportError(ex)

            End Try



        End If

    End Sub
    Private Sub ShowSaveButtonOnSelect(sender As Object, e As EventArgs) Handles bbox4.TextChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub
    Private Sub ShowSaveButtonOnEdit(sender As Object, e As EventArgs) Handles ActiveCheckBox.CheckedChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub
    Private Sub ShowSaveButtonOnCheck(sender As Object, e As EventArgs) Handles gesperrtbox.CheckedChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub
    Private Sub ShowSaveButtonOnLeave(sender As Object, e As EventArgs) Handles spezialkundenbox.CheckedChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub
    ''' <summary>
    ''' The EndsWith test makes the append idempotent: calling this twice still leaves only one copy
    ''' of the suffix on the panel heading.
    ''' </summary>
    Private Sub UpdatePageHeadingOnFocus(sender As Object, e As EventArgs)

        If AutoRefresh = True Then

            kdstammdatenpage.Text = StringDecoder.Decode("")

            If Not kundenpanel.ValuesPrimary.Heading.EndsWith(StringDecoder.Decode("")) Then

                kundenpanel.ValuesPrimary.Heading &= StringDecoder.Decode("")

            End If

        End If

    End Sub
    Private Sub ShowSaveButtonOnEnter(sender As Object, e As EventArgs) Handles rbox4.TextChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub ShowSaveButtonOnClick(sender As Object, e As EventArgs) Handles rbox5.TextChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub ShowSaveButtonOnValidate(sender As Object, e As EventArgs) Handles rbox6.TextChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub ShowSaveButtonOnDrop(sender As Object, e As EventArgs) Handles rbox3.TextChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub ShowSaveButtonOnScroll(sender As Object, e As EventArgs) Handles rbox2.TextChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub ShowSaveButtonOnResize(sender As Object, e As EventArgs) Handles rbox1.TextChanged

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Changing the selection both marks the data as changed and resets the search box through
    ''' FormDataLoader.
    ''' </summary>
    Private Sub RefreshAfterSaveButtonShown(sender As Object, e As EventArgs) Handles raanredebox.SelectedIndexChanged

        If AutoRefresh = True Then

            kdstammdatenspeichernbutton.Visible = True
            FormDataLoader.ResetSearchBox()

        End If

    End Sub

    Private Sub RefreshOnTabChanged(sender As Object, e As EventArgs) Handles zuordnungsBox.SelectedIndexChanged

        If AutoRefresh = True Then

            kdstammdatenspeichernbutton.Visible = True
            FormDataLoader.ResetSearchBox()

        End If

    End Sub

    ''' <summary>
    ''' Performs the same page-text and heading update as UpdatePageHeadingOnFocus.
    ''' </summary>
    Private Sub UpdatePageHeadingOnActivate(sender As Object, e As EventArgs)

        If AutoRefresh = True Then

            kdstammdatenpage.Text = StringDecoder.Decode("")

            If Not kundenpanel.ValuesPrimary.Heading.EndsWith(StringDecoder.Decode("")) Then

                kundenpanel.ValuesPrimary.Heading &= StringDecoder.Decode("")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Leaving any of the note, key-value, rbox, lbox or bbox fields runs
    ''' FormDataLoader.NormalizeNoteFields. The whole group is therefore normalized whenever focus
    ''' moves off one of them, whatever field was edited.
    ''' </summary>
    Private Sub RefreshDisplayStep01(sender As Object, e As EventArgs) Handles NotizBox1.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep02(sender As Object, e As EventArgs) Handles KeyValueBox1.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep03(sender As Object, e As EventArgs) Handles KeyValueBox2.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep04(sender As Object, e As EventArgs) Handles KeyValueBox3.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep05(sender As Object, e As EventArgs) Handles KeyValueBox4.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep06(sender As Object, e As EventArgs) Handles KeyValueBox5.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep07(sender As Object, e As EventArgs) Handles KeyValueBox6.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    ''' <summary>
    ''' rbox1 to rbox6 also have TextChanged handlers above. The Leave handlers here only normalize;
    ''' they neither show the save button nor write to CurrentRecord.
    ''' </summary>
    Private Sub RefreshDisplayStep08(sender As Object, e As EventArgs) Handles rbox1.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep09(sender As Object, e As EventArgs) Handles rbox2.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep10(sender As Object, e As EventArgs) Handles rbox3.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep11(sender As Object, e As EventArgs) Handles rbox4.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep12(sender As Object, e As EventArgs) Handles rbox5.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep13(sender As Object, e As EventArgs) Handles rbox6.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep14(sender As Object, e As EventArgs)

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep15(sender As Object, e As EventArgs) Handles lbox1.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep16(sender As Object, e As EventArgs) Handles lbox2.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep17(sender As Object, e As EventArgs) Handles lbox3.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep18(sender As Object, e As EventArgs) Handles lbox4.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep19(sender As Object, e As EventArgs) Handles lbox5.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep20(sender As Object, e As EventArgs) Handles lbox6.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep21(sender As Object, e As EventArgs) Handles bbox1.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep22(sender As Object, e As EventArgs) Handles bbox2.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep23(sender As Object, e As EventArgs) Handles bbox3.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    Private Sub RefreshDisplayStep24(sender As Object, e As EventArgs) Handles bbox4.Leave

        FormDataLoader.NormalizeNoteFields()

    End Sub

    ''' <summary>
    ''' Copies the six rbox fields into CurrentRecord and stores a salutation code from raanredebox.
    ''' The rbox fields reach the record only through this click, unlike the lbox fields, which are
    ''' copied on every change.
    ''' </summary>
    Private Sub SaveRecordFromFields(sender As Object, e As EventArgs) Handles KryptonButton20.Click

        FormDataLoader.ResetSearchBox()

        CurrentRecord.CustomerName = rbox1.Text
        CurrentRecord.Reference = rbox2.Text
        CurrentRecord.Street = rbox3.Text
        CurrentRecord.PostalCode = rbox4.Text
        CurrentRecord.City = rbox5.Text
        CurrentRecord.Country = rbox6.Text

        ' Each If compares the selected salutation with one option and stores a short code in
        ' Notes. The options are distinct, so at most one branch applies. An item matching none of
        ' them leaves Notes as it was.
        If raanredebox.SelectedItem = StringDecoder.Decode("LŦɰͳ") Then

            CurrentRecord.Notes = StringDecoder.Decode("L")

        End If

        If raanredebox.SelectedItem = StringDecoder.Decode("Bűɣʹ") Then

            CurrentRecord.Notes = StringDecoder.Decode("V")

        End If

        If raanredebox.SelectedItem = "Dr." Then

            CurrentRecord.Notes = StringDecoder.Decode("[")

        End If

        If raanredebox.SelectedItem = "Dipl.Ing." Then

            CurrentRecord.Notes = StringDecoder.Decode("@")

        End If

        If raanredebox.SelectedItem = StringDecoder.Decode("CŭɱͯѠ") Then

            CurrentRecord.Notes = StringDecoder.Decode("G")

        End If

        If raanredebox.SelectedItem = "Herren" Then

            CurrentRecord.Notes = StringDecoder.Decode("W")

        End If

        ' RefreshFormFields redisplays CurrentRecord, which is why it is called only after every
        ' field has been assigned.
        FormDataLoader.RefreshFormFields()

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Records form a doubly linked list through Previous and Next, with Year used as the position
    ''' counted from the head. This appends a blank record after the last node.
    ''' </summary>
    Private Sub AddNewRecordAfterLast(sender As Object, e As EventArgs) Handles KryptonButton21.Click

        FormDataLoader.ResetSearchBox()

        Dim max As Long = 0
        datenhilfe = CurrentRecord

        ' Rewinds to the head so that the next loop visits every node.
        While Not IsNothing(datenhilfe.Previous)
            datenhilfe = datenhilfe.Previous
        End While

        ' Seeds max with the head's Year and scans forward, so datenhilfe ends on the tail, where
        ' the new node is attached. With Years 1, 2, 3, max becomes 3 and the new record gets Year
        ' 4.
        max = datenhilfe.Year
        While Not IsNothing(datenhilfe.Next)

            datenhilfe = datenhilfe.Next

            If datenhilfe.Year > max Then
                max = datenhilfe.Year
            End If

        End While

        CurrentRecord = New InvoiceRecord 'neuer Datensatz

        CurrentRecord.Year = max + 1

        CurrentRecord.Previous = datenhilfe

        ' Both links are set so that the Previous and Next walks used elsewhere in this class
        ' reach the new node.
        datenhilfe.Next = CurrentRecord 'Datensatz als neuestes anhängen

        CurrentRecord.Notes = StringDecoder.Decode("L")


        CurrentRecord.CustomerName = StringDecoder.Decode("")
        CurrentRecord.Reference = StringDecoder.Decode("")
        CurrentRecord.Street = StringDecoder.Decode("")
        CurrentRecord.PostalCode = StringDecoder.Decode("")
        CurrentRecord.City = StringDecoder.Decode("")
        CurrentRecord.Country = StringDecoder.Decode("")

        ' DeleteCurrentRecord passes Number to FormDataLoader.CountMatchingRecords; a fresh record
        ' starts with 0.
        CurrentRecord.Number = 0

        FormDataLoader.RefreshFormFields()

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If


    End Sub

    ''' <summary>
    ''' Navigation only changes which node CurrentRecord points at. The list is left untouched, so
    ''' the save button is not shown.
    ''' </summary>
    Private Sub MoveToPreviousRecord(sender As Object, e As EventArgs) Handles KryptonButton24.Click

        FormDataLoader.ResetSearchBox()

        CurrentRecord = CurrentRecord.Previous

        FormDataLoader.RefreshFormFields()


    End Sub

    Private Sub MoveToNextRecord(sender As Object, e As EventArgs) Handles KryptonButton25.Click

        FormDataLoader.ResetSearchBox()

        CurrentRecord = CurrentRecord.Next


        FormDataLoader.RefreshFormFields()

    End Sub

    ''' <summary>
    ''' Moves the current record to the front of the list and renumbers every Year from 1. The Year
    ''' &gt; 1 test skips the head, and because Years follow positions from the head, it also means
    ''' a Previous node exists to relink.
    ''' </summary>
    Private Sub MoveRecordToFirst(sender As Object, e As EventArgs) Handles hauptlaButton.Click

        FormDataLoader.ResetSearchBox()

        If CurrentRecord.Year > 1 Then

            ' Unlinks the node: the predecessor now points past it, and the successor, when there
            ' is one, points back to the predecessor.
            CurrentRecord.Previous.Next = CurrentRecord.Next

            If Not IsNothing(CurrentRecord.Next) Then

                CurrentRecord.Next.Previous = CurrentRecord.Previous

            End If

            ' CurrentRecord still holds its old Previous link, so this walk starts at its former
            ' predecessor and stops at the current head.
            datenhilfe = CurrentRecord

            While Not IsNothing(datenhilfe.Previous)

                datenhilfe = datenhilfe.Previous

            End While

            CurrentRecord.Next = datenhilfe

            datenhilfe.Previous = CurrentRecord

            CurrentRecord.Previous = Nothing

            ' Renumbers from the new head. With A=1, B=2, C=3 and C moved, the order becomes C=1,
            ' A=2, B=3.
            CurrentRecord.Year = 1

            datenhilfe = CurrentRecord

            While Not IsNothing(datenhilfe.Next)

                datenhilfe = datenhilfe.Next
                datenhilfe.Year = datenhilfe.Previous.Year + 1

            End While

            FormDataLoader.RefreshFormFields()

            If AutoRefresh = True Then
                kdstammdatenspeichernbutton.Visible = True

            End If


        End If

        ' Runs on both branches, including when the record was already first and nothing moved.
        FormDataLoader.ResetSearchBox()


    End Sub

    ''' <summary>
    ''' Writes the salutation code as soon as the selection changes, using the same mapping as
    ''' SaveRecordFromFields. The AutoRefresh guard keeps selections made while the flag is False
    ''' from overwriting Notes.
    ''' </summary>
    Private Sub UpdateSalutationFromBox(sender As Object, e As EventArgs) Handles laanredeBox.SelectedIndexChanged

        If AutoRefresh = True Then

            If laanredeBox.SelectedItem = StringDecoder.Decode("LŦɰͳ") Then

                CurrentRecord.Notes = StringDecoder.Decode("L")

            End If

            If laanredeBox.SelectedItem = StringDecoder.Decode("Bűɣʹ") Then

                CurrentRecord.Notes = StringDecoder.Decode("V")

            End If

            If laanredeBox.SelectedItem = "Dr." Then

                CurrentRecord.Notes = StringDecoder.Decode("[")

            End If

            If laanredeBox.SelectedItem = "Dipl.Ing." Then

                CurrentRecord.Notes = StringDecoder.Decode("@")

            End If

            If laanredeBox.SelectedItem = StringDecoder.Decode("CŭɱͯѠ") Then

                CurrentRecord.Notes = StringDecoder.Decode("G")

            End If

            If laanredeBox.SelectedItem = "Herren" Then

                CurrentRecord.Notes = StringDecoder.Decode("W")

            End If


            FormDataLoader.ResetSearchBox()

        End If


        ' A separate check, so the save button is shown even though the search-box reset sits
        ' inside the first block.
        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' lbox1 to lbox6 write straight into the same CurrentRecord fields that the rbox fields fill
    ''' on save. FormDataLoader.RemoveAmpersands is applied to the text first. Writes happen only
    ''' while AutoRefresh is True.
    ''' </summary>
    Private Sub CopyLabelBox1ToRecord(sender As Object, e As EventArgs) Handles lbox1.TextChanged

        If AutoRefresh = True Then
            CurrentRecord.CustomerName = FormDataLoader.RemoveAmpersands(lbox1.Text)

        End If

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub CopyLabelBox2ToRecord(sender As Object, e As EventArgs) Handles lbox2.TextChanged

        If AutoRefresh = True Then
            CurrentRecord.Reference = FormDataLoader.RemoveAmpersands(lbox2.Text)

        End If

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub CopyLabelBox3ToRecord(sender As Object, e As EventArgs) Handles lbox3.TextChanged

        If AutoRefresh = True Then
            CurrentRecord.Street = FormDataLoader.RemoveAmpersands(lbox3.Text)

        End If

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub CopyLabelBox4ToRecord(sender As Object, e As EventArgs) Handles lbox4.TextChanged

        If AutoRefresh = True Then
            CurrentRecord.PostalCode = FormDataLoader.RemoveAmpersands(lbox4.Text)

        End If

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub CopyLabelBox5ToRecord(sender As Object, e As EventArgs) Handles lbox5.TextChanged

        If AutoRefresh = True Then
            CurrentRecord.City = FormDataLoader.RemoveAmpersands(lbox5.Text)

        End If

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub CopyLabelBox6ToRecord(sender As Object, e As EventArgs) Handles lbox6.TextChanged

        If AutoRefresh = True Then
            CurrentRecord.Country = FormDataLoader.RemoveAmpersands(lbox6.Text)

        End If

        If AutoRefresh = True Then
            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Asks FormDataLoader.CountMatchingRecords about the record's Number. A result of 1 or 2 only
    ''' shows a message and leaves the list unchanged; any other value leads to a Yes/No
    ''' confirmation.
    ''' </summary>
    Private Sub DeleteCurrentRecord(sender As Object, e As EventArgs) Handles KryptonButton22.Click

        FormDataLoader.ResetSearchBox()

        Dim typ As Long = FormDataLoader.CountMatchingRecords(CurrentRecord.Number)

        Select Case typ
            Case 1

                KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode(""), MessageBoxButtons.OK)

            Case 2

                KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode(""), MessageBoxButtons.OK)


            Case Else

                Dim meinMsgBox As Boolean

                meinMsgBox = KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes
                If meinMsgBox = True Then

                    'Knoten löschen

                    Dim BaumartIst As Long

                    BaumartIst = 0

                    datenhilfe = CurrentRecord

                    While Not IsNothing(datenhilfe.Previous)

                        datenhilfe = datenhilfe.Previous

                    End While

                    ' Finds the largest Year in the list. Since Years run 1..n from the head, a
                    ' maximum of 1 means CurrentRecord is the only node.
                    BaumartIst = datenhilfe.Year

                    While Not IsNothing(datenhilfe.Next)

                        datenhilfe = datenhilfe.Next

                        If BaumartIst < datenhilfe.Year Then

                            BaumartIst = datenhilfe.Year

                        End If

                    End While

                    ' The last remaining record is cleared instead of unlinked, so the list never
                    ' becomes empty and CurrentRecord always has a node.
                    If BaumartIst = 1 Then

                        CurrentRecord.Notes = StringDecoder.Decode("L")
                        CurrentRecord.CustomerName = StringDecoder.Decode("")
                        CurrentRecord.Reference = StringDecoder.Decode("")
                        CurrentRecord.Street = StringDecoder.Decode("")
                        CurrentRecord.PostalCode = StringDecoder.Decode("")
                        CurrentRecord.City = StringDecoder.Decode("")
                        CurrentRecord.Country = StringDecoder.Decode("")

                    Else

                        ' Unlinks the node in one of three ways: between two neighbours, at the
                        ' head, or at the tail. CurrentRecord moves to the successor, or to the
                        ' predecessor when deleting the tail, before the old node is disposed.
                        If Not IsNothing(CurrentRecord.Next) Then

                            If Not IsNothing(CurrentRecord.Previous) Then

                                ' For A, B, C with B deleted: CurrentRecord becomes C, C.Previous
                                ' becomes A, and A.Next (still B) is disposed and then replaced by
                                ' C.
                                CurrentRecord = CurrentRecord.Next

                                CurrentRecord.Previous = CurrentRecord.Previous.Previous

                                CurrentRecord.Previous.Next.Dispose()

                                CurrentRecord.Previous.Next = CurrentRecord


                            Else

                                ' Deleting the head: the successor becomes current and its
                                ' Previous link is cleared, making it the new head.
                                CurrentRecord = CurrentRecord.Next

                                CurrentRecord.Previous.Dispose()

                                CurrentRecord.Previous = Nothing

                            End If

                        Else

                            ' Deleting the tail: the predecessor becomes current and its Next link
                            ' is cleared.
                            CurrentRecord = CurrentRecord.Previous

                            CurrentRecord.Next.Dispose()

                            CurrentRecord.Next = Nothing

                        End If

                        ' Renumbers Years from 1 at the head. Deleting Year 2 of 1, 2, 3 leaves
                        ' Years 1, 2.
                        datenhilfe = CurrentRecord

                        While Not IsNothing(datenhilfe.Previous)

                            datenhilfe = datenhilfe.Previous

                        End While

                        datenhilfe.Year = 1


                        While Not IsNothing(datenhilfe.Next)

                            datenhilfe = datenhilfe.Next
                            datenhilfe.Year = datenhilfe.Previous.Year + 1

                        End While


                    End If

                    FormDataLoader.RefreshFormFields()

                    If AutoRefresh = True Then
                        kdstammdatenspeichernbutton.Visible = True

                    End If

                End If

        End Select


    End Sub

#End Region

#Region "Löschung"

    ''' <summary>
    ''' Hides the save button again whenever any handler shows it while kundeloeschenbutton reads
    ''' "&lt;". The assignment raises VisibleChanged once more, but the second assignment does not
    ''' change Visible, so the handler does not recurse.
    ''' </summary>
    Public Sub HideSaveButtonIfNoCustomer(sender As Object, e As EventArgs) Handles kdstammdatenspeichernbutton.VisibleChanged

        If kundeloeschenbutton.Text = "<" Then

            Me.kdstammdatenspeichernbutton.Visible = False

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Closes the log panel and re-enables the ribbon.
    ''' </summary>
    Private Sub HideLogPanelAndRefresh(sender As Object, e As EventArgs) Handles ButtonSpecHeaderGroup4.Click

        logpanel.Visible = False
        EnableRibbon()

    End Sub

    ''' <summary>
    ''' Builds a text from cells 0 to 5 of the current errorgrid row and shows it in errorrtb. Parts
    ''' are separated by NewLine, except after cells 1 and 4, where vbFormFeed is used. An empty
    ''' cell makes Value.ToString throw, which goes to ReportError and leaves errorrtb unchanged.
    ''' </summary>
    Private Sub ShowSelectedErrorDetails(sender As Object, e As MouseEventArgs) Handles errorgrid.MouseUp
        Try

            If errorgrid.RowCount > 0 Then

                Dim errorstring1 As String
                errorstring1 = StringDecoder.Decode("")

                errorstring1 = errorstring1 & "Paynr: " & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(0).Value.ToString & ControlChars.NewLine
                errorstring1 = errorstring1 & "RservationNr: " & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(1).Value.ToString & vbFormFeed
                errorstring1 = errorstring1 & "Paystatus: " & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(2).Value.ToString & ControlChars.NewLine
                errorstring1 = errorstring1 & "rechnung_email: " & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(3).Value.ToString & ControlChars.NewLine
                errorstring1 = errorstring1 & StringDecoder.Decode("cŽȵ̣иԡ") & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(4).Value.ToString & vbFormFeed
                errorstring1 = errorstring1 & StringDecoder.Decode("cŽȶ̣иԡ") & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(5).Value.ToString

                errorrtb.Text = errorstring1

            End If

        Catch ex As Exception

            FormDataLoader.ReportError(ex)

        End Try
    End Sub
    ''' <summary>
    ''' Builds the same text as the MouseUp handler, so moving through errorgrid with the keyboard
    ''' also updates errorrtb.
    ''' </summary>
    Private Sub ShowSelectedErrorDetailsOnKey(sender As Object, e As KeyEventArgs) Handles errorgrid.KeyUp

        Try

            If errorgrid.RowCount > 0 Then

                Dim errorstring1 As String
                errorstring1 = StringDecoder.Decode("")

                errorstring1 = errorstring1 & "Paynr: " & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(0).Value.ToString & ControlChars.NewLine
                errorstring1 = errorstring1 & "RservationNr: " & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(1).Value.ToString & vbFormFeed
                errorstring1 = errorstring1 & "Paystatus: " & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(2).Value.ToString & ControlChars.NewLine
                errorstring1 = errorstring1 & "rechnung_email: " & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(3).Value.ToString & ControlChars.NewLine
                errorstring1 = errorstring1 & StringDecoder.Decode("cŽȵ̣иԡ") & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(4).Value.ToString & vbFormFeed
                errorstring1 = errorstring1 & StringDecoder.Decode("cŽȶ̣иԡ") & errorgrid.Rows(errorgrid.CurrentRow.Index).Cells(5).Value.ToString

                errorrtb.Text = errorstring1

            End If


        Catch ex As Exception

            FormDataLoader.ReportError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Reads the payment rows with Paystatus 2 or 5, excluding four shorttext prefixes, into
    ''' LineBuffer. It then lets the user save them as a text file, logs the export and reloads the
    ''' grids. The query runs before the dialog, so cancelling discards the rows that were read.
    ''' </summary>
    Private Sub ExportRecordsToFile(sender As Object, e As EventArgs) Handles KryptonButton1.Click

        FormDataLoader.ResetSearchBox()

        Try

            Dim con As New SqlConnection
            Dim conString As New SqlConnectionStringBuilder
            Dim zeile As Integer = 0
            Dim saveDialog As New SaveFileDialog

            conString.DataSource = ServerName
            conString.InitialCatalog = DatabaseName
            conString.IntegratedSecurity = False
            conString.UserID = UserName
            conString.Password = Password
            con.ConnectionString = conString.ConnectionString
            con.Open()

            Dim read_command As New SqlCommand("SELECT * FROM payment WHERE (Paystatus = 2 OR Paystatus = 5) AND (NOT (shorttext LIKE 'kontotrans%')) AND (NOT (shorttext LIKE 'storno%')) AND (NOT (shorttext LIKE 'gutschrift%')) AND (NOT (shorttext LIKE 'rückerstatte%'))", con)
            Dim reader As SqlDataReader = read_command.ExecuteReader()

            ' Each row fills seven consecutive LineBuffer.Lines slots starting at index 1; index 0
            ' is never written. For 3 rows, slots 1 to 21 are filled and zeile ends at 21.
            While reader.Read()

                zeile += 1
                ' A DBNull datum makes CDate throw. That aborts the export and sends the error to
                ' ReportError.
                LineBuffer.Lines(zeile) = "Datum: " & CDate(reader("datum")).ToString
                zeile += 1
                LineBuffer.Lines(zeile) = "Paynr: " & reader("Paynr").ToString
                zeile += 1
                LineBuffer.Lines(zeile) = "RservationNr: " & reader("RservationNr").ToString
                zeile += 1
                LineBuffer.Lines(zeile) = "rechnung_email: " & reader("rechnung_email").ToString
                zeile += 1
                LineBuffer.Lines(zeile) = StringDecoder.Decode("cŽȵ̣иԡ") & reader(StringDecoder.Decode("fźȰ")).ToString
                zeile += 1
                LineBuffer.Lines(zeile) = StringDecoder.Decode("cŽȶ̣иԡ") & reader(StringDecoder.Decode("fźȳ")).ToString
                zeile += 1
                LineBuffer.Lines(zeile) = StringDecoder.Decode("")

            End While

            reader.Close()

            saveDialog.FileName = "fehlerliste.txt"
            saveDialog.Filter = "Textdateien (*.txt)|*.txt"

            If saveDialog.ShowDialog() = DialogResult.OK Then

                ' LineCount is set to the last filled index only after the user confirms, so
                ' SaveLines writes exactly the lines from this export.
                LineBuffer.LineCount = zeile

                ' Any existing file at the chosen path is removed before SaveLines writes.
                If File.Exists(saveDialog.FileName) Then
                    File.Delete(saveDialog.FileName)
                End If

                LineBuffer.SaveLines(saveDialog.FileName)
                FormDataLoader.InsertLogEntry("Fehlerliste exportiert")
                FormDataLoader.LoadErrorAndEventGrids()

            End If

            con.Close()

        Catch ex As Exception

            FormDataLoader.ReportError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Deletes, after confirmation, the same rows the export selects: the WHERE clause is
    ''' identical. Export followed by clear therefore removes the rows that went into the file, as
    ''' long as none changed in between.
    ''' </summary>
    Private Sub ClearAllRecordsAfterConfirm(sender As Object, e As EventArgs) Handles KryptonButton2.Click

        FormDataLoader.ResetSearchBox()

        If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then

            Try

                Dim con As New SqlConnection
                Dim conString As New SqlConnectionStringBuilder
                Dim saveDialog As New SaveFileDialog

                conString.DataSource = ServerName
                conString.InitialCatalog = DatabaseName
                conString.IntegratedSecurity = False
                conString.UserID = UserName
                conString.Password = Password
                con.ConnectionString = conString.ConnectionString
                con.Open()

                Dim delete_command As New SqlCommand("DELETE FROM payment WHERE (Paystatus = 2 OR Paystatus = 5) AND (NOT (shorttext LIKE 'kontotrans%')) AND (NOT (shorttext LIKE 'storno%')) AND (NOT (shorttext LIKE 'gutschrift%')) AND (NOT (shorttext LIKE 'rückerstatte%'))", con)
                ' ExecuteNonQuery returns the number of deleted rows, converted here to a string.
                Dim ergebnis As String = delete_command.ExecuteNonQuery()

                KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode(""), MessageBoxButtons.OK)

                FormDataLoader.InsertLogEntry("Fehlerliste gelöscht")
                FormDataLoader.LoadErrorAndEventGrids()

                con.Close()

            Catch ex As Exception

                FormDataLoader.ReportError(ex)

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Hovering gives errorgrid the focus, so its KeyUp handler receives arrow keys without a click
    ''' first.
    ''' </summary>
    Private Sub FocusErrorGrid(sender As Object, e As EventArgs) Handles errorgrid.MouseHover

        errorgrid.Select()

    End Sub

End Class
