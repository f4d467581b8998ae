Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Partial Module FormDataLoader
    ''' <summary>
    ''' Loads the customer at the given position within the set named by CustomerFilter into
    ''' ContractForm. First it checks for unsaved edits and sets the navigation buttons. It then
    ''' reads the customer row, builds the linked InvoiceRecord chain of addresses, loads contract
    ''' rows and the invoice grid, and shows the average payment rating. The position is stored as
    ''' PositionId and shown as position of _savedNumber.
    ''' </summary>
    Public Sub ShowCustomerInvoices(ByVal position As Long)

        Dim contractId As Long
        Dim sql As String
        Dim proceed As Boolean = True
        Dim rating As Decimal
        Dim name1, name2, customerNumber, salutationCode As String
        Dim previousRecord As New InvoiceRecord
        Dim command As SqlCommand
        Dim builder As SqlConnectionStringBuilder
        Dim reader As SqlDataReader
        Dim connection As SqlConnection


        ' With unsaved edits, answering No cancels the whole load and leaves the form untouched.
        If My.Forms.ContractForm.HasPendingChanges = True Then
            If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                proceed = True
            Else
                proceed = False
            End If
        End If

        ' And evaluates both sides, so QueryNextNumber is called even when proceed is already
        ' False. A result of 0 hides the customer panel, enables the ribbon and skips loading.
        If proceed = True And QueryNextNumber() = 0 Then
            My.Forms.ContractForm.kundenpanel.Visible = False
            My.Forms.ContractForm.EnableRibbon()
            proceed = False
        End If

        If proceed = True Then

            ConfigureMainForm()
            My.Forms.ContractForm.kundenbuttonpanel.Visible = True
            My.Forms.ContractForm.HasPendingChanges = False
            My.Forms.ContractForm.kundensuchenbutton.Visible = True
            My.Forms.ContractForm.filterbutton.Visible = True
            My.Forms.ContractForm.filterdefbutton.Visible = True
            My.Forms.ContractForm.KryptonButton11.Visible = True
            My.Forms.ContractForm.KryptonButton12.Visible = True
            My.Forms.ContractForm.KryptonButton13.Visible = True
            My.Forms.ContractForm.KryptonButton14.Visible = True
            My.Forms.ContractForm.KryptonButton15.Visible = True
            My.Forms.ContractForm.KryptonButton16.Visible = True
            My.Forms.ContractForm.KryptonButton17.Visible = True
            My.Forms.ContractForm.KryptonButton18.Visible = True
            My.Forms.ContractForm.kdstammdatenspeichernbutton.Visible = False
            My.Forms.ContractForm.kdnotizenspeichernbutton.Visible = False
            My.Forms.ContractForm.kundeneubutton.Values.Text = "Neu"
            My.Forms.ContractForm.kundeneubutton.Values.Image = App.Resources.Resources2.useradd
            My.Forms.ContractForm.kundeloeschenbutton.Values.Text = "Löschen"
            My.Forms.ContractForm.kundeloeschenbutton.Values.Image = App.Resources.Resources2.userdelete

            ' _savedNumber, taken from QueryNextNumber, serves as the last position. The caption
            ' and the button visibility below compare position with it.
            My.Forms.ContractForm.ContractNumber = GetTextByNumber(position)
            My.Forms.ContractForm.PositionId = position
            My.Forms.ContractForm._savedNumber = QueryNextNumber()

            My.Forms.ContractForm.KryptonButton16.Text = position & StringDecoder.Decode("#ĭȡ") & My.Forms.ContractForm._savedNumber


            ' Position 1 hides buttons 11 and 12, and position equal to _savedNumber hides 13 and
            ' 14. For example, position 1 of 1 hides all four buttons.
            If position = 1 Then
                My.Forms.ContractForm.KryptonButton11.Visible = False
                My.Forms.ContractForm.KryptonButton12.Visible = False
            Else
                My.Forms.ContractForm.KryptonButton11.Visible = True
                My.Forms.ContractForm.KryptonButton12.Visible = True
            End If

            If position = My.Forms.ContractForm._savedNumber Then
                My.Forms.ContractForm.KryptonButton13.Visible = False
                My.Forms.ContractForm.KryptonButton14.Visible = False
            Else
                My.Forms.ContractForm.KryptonButton13.Visible = True
                My.Forms.ContractForm.KryptonButton14.Visible = True
            End If

            Try
                ' AutoRefresh stays False while the fields are filled and is turned back on just
                ' before the connection closes. If an exception occurs first, it stays False.
                My.Forms.ContractForm.AutoRefresh = False
                connection = New SqlConnection
                builder = New SqlConnectionStringBuilder
                builder.DataSource = My.Forms.ContractForm.ServerName
                builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = My.Forms.ContractForm.UserName
                builder.Password = My.Forms.ContractForm.Password
                connection.ConnectionString = builder.ConnectionString
                connection.Open()

                ' CustomerFilter is used as a table name joined to KUNDEN on nr. The decoded piece
                ' and the position complete the condition.
                command = New SqlCommand("SELECT KUNDEN.* FROM KUNDEN, " & My.Forms.ContractForm.CustomerFilter & " WHERE KUNDEN.nr = " & My.Forms.ContractForm.CustomerFilter & ".nr AND " & My.Forms.ContractForm.CustomerFilter & StringDecoder.Decode("*Ūɦ̼") & position, connection)
                reader = command.ExecuteReader
                ' If several rows match, the last row's values remain on the form. If none match,
                ' the fields keep their previous values and contractId stays 0.
                While reader.Read

                    ' Column values are assigned straight to String or Text. A NULL column raises
                    ' InvalidCastException, which ends the load in ReportError.
                    My.Forms.ContractForm.NotizBox1.Text = reader("NOTIZ")
                    name1 = reader(StringDecoder.Decode("jŢɯͤ"))
                    name2 = reader("NAME2")
                    customerNumber = reader("nr")
                    salutationCode = reader("anrede")

                    My.Forms.ContractForm.kundenpanel.ValuesPrimary.Heading = StringDecoder.Decode("") & name1 & StringDecoder.Decode(".ġ") & name2 & StringDecoder.Decode("#Ģɚ") & customerNumber & StringDecoder.Decode("\")
                    My.Forms.ContractForm.kdnotizenpage.Text = StringDecoder.Decode("")
                    My.Forms.ContractForm.kdstammdatenpage.Text = StringDecoder.Decode("")
                    My.Forms.ContractForm.KryptonLabel34.Text = customerNumber
                    My.Forms.ContractForm.rbox1.Text = name1
                    My.Forms.ContractForm.rbox2.Text = name2
                    My.Forms.ContractForm.rbox3.Text = reader("strasse")
                    My.Forms.ContractForm.rbox4.Text = reader(StringDecoder.Decode("oũɻ"))
                    My.Forms.ContractForm.rbox5.Text = reader(StringDecoder.Decode("sŮɻ"))
                    My.Forms.ContractForm.rbox6.Text = reader(StringDecoder.Decode("lŰɵ"))

                    ' Each known salutation code selects one combo item. An unknown code leaves
                    ' the previous selection in place.
                    If salutationCode = StringDecoder.Decode("L") Then
                        My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("LŦɰͳ")
                    End If
                    If salutationCode = StringDecoder.Decode("V") Then
                        My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("Bűɣʹ")
                    End If
                    If salutationCode = StringDecoder.Decode("[") Then
                        My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("")
                    End If
                    If salutationCode = StringDecoder.Decode("@") Then
                        My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("")
                    End If
                    If salutationCode = StringDecoder.Decode("G") Then
                        My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("CŭɱͯѠ")
                    End If
                    If salutationCode = StringDecoder.Decode("W") Then
                        My.Forms.ContractForm.raanredebox.SelectedItem = StringDecoder.Decode("")
                    End If


                    ' The active, blocked and special checkboxes are all set by comparing their
                    ' column with the same decoded value.
                    If reader(StringDecoder.Decode("důɷͫѷ")) = StringDecoder.Decode("Pűɷͤ") Then
                        My.Forms.ContractForm.ActiveCheckBox.Checked = True
                    Else
                        My.Forms.ContractForm.ActiveCheckBox.Checked = False
                    End If
                    My.Forms.ContractForm.bbox1.Text = reader(StringDecoder.Decode("hŶɮ"))
                    My.Forms.ContractForm.bbox2.Text = reader(StringDecoder.Decode("aŮɻ"))
                    My.Forms.ContractForm.bbox3.Text = reader(StringDecoder.Decode("fŢɬͪ"))
                    My.Forms.ContractForm.bbox4.Text = reader("kdinhaber")
                    My.Forms.ContractForm.KeyValueBox1.Text = reader(StringDecoder.Decode("pŦɮ̰"))
                    My.Forms.ContractForm.KeyValueBox2.Text = reader(StringDecoder.Decode("pŦɮ̳"))
                    My.Forms.ContractForm.KeyValueBox3.Text = reader(StringDecoder.Decode("pŦɮ̲"))
                    My.Forms.ContractForm.KeyValueBox4.Text = reader(StringDecoder.Decode("eţɹ"))
                    My.Forms.ContractForm.KeyValueBox5.Text = reader(StringDecoder.Decode("`ũɢͫѭ"))

                    If My.Forms.ContractForm.KeyValueBox5.Text = StringDecoder.Decode("") Then
                        My.Forms.ContractForm.KryptonButton104.Visible = False
                    Else
                        My.Forms.ContractForm.KryptonButton104.Visible = True
                    End If

                    My.Forms.ContractForm.KeyValueBox6.Text = reader(StringDecoder.Decode("tŧɣ"))

                    If My.Forms.ContractForm.KeyValueBox6.Text = StringDecoder.Decode("") Then
                        My.Forms.ContractForm.KryptonButton105.Visible = False
                    Else
                        My.Forms.ContractForm.KryptonButton105.Visible = True
                    End If

                    ' Takes the first ten characters of the culture-formatted date. For a format
                    ' like dd.MM.yyyy HH:mm:ss, that is exactly the date part.
                    My.Forms.ContractForm.KryptonLabel74.Text = CDate(reader("angelegt")).Date.ToString.Substring(0, 10)
                    My.Forms.ContractForm.KryptonLabel75.Text = CDate(reader("geaendert")).Date.ToString.Substring(0, 10)


                    If reader("gesperrt") = StringDecoder.Decode("Pűɷͤ") Then
                        My.Forms.ContractForm.gesperrtbox.Checked = True
                    Else
                        My.Forms.ContractForm.gesperrtbox.Checked = False
                    End If

                    If reader("spezial") = StringDecoder.Decode("Pűɷͤ") Then
                        My.Forms.ContractForm.spezialkundenbox.Checked = True
                    Else
                        My.Forms.ContractForm.spezialkundenbox.Checked = False
                    End If

                    ' contractId from the last row read selects the booking entry that is placed
                    ' in zuordnungsBox below.
                    contractId = reader("zuordnung")

                End While
                reader.Close()

                command = New SqlCommand("SELECT buchung FROM buchungen WHERE id_b = " & contractId.ToString, connection)
                My.Forms.ContractForm.zuordnungsBox.SelectedItem = command.ExecuteScalar


                ' A fresh empty InvoiceRecord acts as a head placeholder. Each row appends a new
                ' record after the current one with both links set, so CurrentRecord ends on the
                ' last row.
                My.Forms.ContractForm.CurrentRecord = New InvoiceRecord
                ' The addresses the record chain steps through; a customer without any starts on his own address (the chain needs one).
                command = New SqlCommand("SELECT id, kundennr, anrede, name, name2, strasse, lkz, plz, ort, lname, nr FROM lieferadressen WHERE kundennr = @k " &
                                         "UNION ALL SELECT 0, CAST(nr AS nvarchar(255)), ISNULL(anrede, ''), ISNULL(name, ''), ISNULL(NAME2, ''), ISNULL(strasse, ''), ISNULL(lkz, ''), ISNULL(plz, ''), ISNULL(ort, ''), '', 0 " &
                                         "FROM KUNDEN WHERE CAST(nr AS nvarchar(255)) = @k AND NOT EXISTS (SELECT 1 FROM lieferadressen WHERE kundennr = @k) ORDER BY id", connection)
                ' The query returns the customer's delivery addresses. Only when there are none
                ' does the UNION part add one row built from the KUNDEN entry, with 0 in both its
                ' id and nr columns. The contract number is bound as a string because kundennr is
                ' compared as text.
                command.Parameters.AddWithValue("@k", CStr(My.Forms.ContractForm.ContractNumber))
                reader = command.ExecuteReader

                While reader.Read

                    previousRecord = My.Forms.ContractForm.CurrentRecord
                    My.Forms.ContractForm.CurrentRecord = New InvoiceRecord
                    previousRecord.Next = My.Forms.ContractForm.CurrentRecord
                    My.Forms.ContractForm.CurrentRecord.Previous = previousRecord

                    ' Notes receives the anrede column. The record fields here are the ones
                    ' ExportInvoiceLines writes back, and it treats Number 0 separately.
                    My.Forms.ContractForm.CurrentRecord.Notes = reader("anrede")
                    My.Forms.ContractForm.CurrentRecord.CustomerName = reader(StringDecoder.Decode("jŢɯͤ"))
                    My.Forms.ContractForm.CurrentRecord.Reference = reader("name2")
                    My.Forms.ContractForm.CurrentRecord.Street = reader("strasse")
                    My.Forms.ContractForm.CurrentRecord.PostalCode = reader(StringDecoder.Decode("oũɻ"))
                    My.Forms.ContractForm.CurrentRecord.City = reader(StringDecoder.Decode("sŮɻ"))
                    My.Forms.ContractForm.CurrentRecord.Country = reader(StringDecoder.Decode("lŰɵ"))
                    My.Forms.ContractForm.CurrentRecord.Year = reader(StringDecoder.Decode("lų"))
                    My.Forms.ContractForm.CurrentRecord.Number = reader(StringDecoder.Decode("kť"))

                End While
                reader.Close()

                ' Stops at the record whose Previous has no Previous, which is the first row after
                ' the placeholder. That placeholder is then disposed and unlinked. With no rows at
                ' all, CurrentRecord would still be the placeholder and Previous.Previous would
                ' throw; the fallback row prevents this whenever the customer exists in KUNDEN.
                While Not IsNothing(My.Forms.ContractForm.CurrentRecord.Previous.Previous)
                    My.Forms.ContractForm.CurrentRecord = My.Forms.ContractForm.CurrentRecord.Previous
                End While

                My.Forms.ContractForm.CurrentRecord.Previous.Dispose()
                My.Forms.ContractForm.CurrentRecord.Previous = Nothing

                ' These calls run only after the chain is complete and CurrentRecord points at its
                ' first real record.
                RefreshFormFields()

                LoadContractRows()

                FillInvoiceGrid(ExecuteLongQuery(My.Forms.ContractForm.ContractNumber))

                ' Averages the non-null ratings for the customer number shown in KryptonLabel34.
                ' With no such rows AVG returns NULL, and the rating group is hidden.
                sql = "SELECT AVG(moral) FROM zahlungsmoral"
                sql &= " WHERE kundennr = '" & My.Forms.ContractForm.KryptonLabel34.Text & StringDecoder.Decode("%ġ")

                sql &= " AND moral IS NOT NULL"

                command = New SqlCommand(sql, connection)
                If IsDBNull(command.ExecuteScalar) Then
                    My.Forms.ContractForm.moralgroup.Visible = False
                Else
                    My.Forms.ContractForm.moralgroup.Visible = True

                    ' The label shows the rounded value before clamping. The bar uses rating times
                    ' 10, so 3.7 gives 37, and anything above 5 is clamped to 5, giving 50.
                    rating = Math.Round(command.ExecuteScalar, 1)
                    My.Forms.ContractForm.morallab.Text = StringDecoder.Decode("") & FormatFixedLengthCode(rating, 3L, 1L)
                    If rating > 5 Then
                        rating = 5
                    End If
                    My.Forms.ContractForm.moralbar.Value = rating * 10

                    ' Colour bands: below 1 red, below 2 orange, below 3 yellow, below 4 dark
                    ' khaki, otherwise lime. For example, 3.7 is shown in dark khaki.
                    Select Case rating
                        Case Is < 1
                            My.Forms.ContractForm.moralbar.ForeColor = Color.Red
                        Case Is < 2
                            My.Forms.ContractForm.moralbar.ForeColor = Color.Orange
                        Case Is < 3
                            My.Forms.ContractForm.moralbar.ForeColor = Color.Yellow
                        Case Is < 4
                            My.Forms.ContractForm.moralbar.ForeColor = Color.DarkKhaki
                        Case Else
                            My.Forms.ContractForm.moralbar.ForeColor = Color.Lime
                    End Select

                    My.Forms.ContractForm.moralbar.Visible = True
                End If

                'moral auslesen

                My.Forms.ContractForm.AutoRefresh = True
                connection.Close()


            Catch ex As Exception
                ReportError(ex)
            End Try

            ' Both save buttons are hidden again after every load attempt, including one that
            ' ended in ReportError.
            My.Forms.ContractForm.kdstammdatenspeichernbutton.Visible = False
            My.Forms.ContractForm.kdnotizenspeichernbutton.Visible = False

        End If

    End Sub


End Module
