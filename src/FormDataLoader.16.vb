Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Partial Module FormDataLoader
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


        If My.Forms.zeefaktur.HasUnsavedChanges = True Then
            If KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = DialogResult.Yes Then
                proceed = True
            Else
                proceed = False
            End If
        End If

        If proceed = True And QueryNextNumber() = 0 Then
            My.Forms.zeefaktur.kundenpanel.Visible = False
            My.Forms.zeefaktur.ShowEmptyCustomerView()
            proceed = False
        End If

        If proceed = True Then

            ConfigureMainForm()
            My.Forms.zeefaktur.kundenbuttonpanel.Visible = True
            My.Forms.zeefaktur.HasUnsavedChanges = False
            My.Forms.zeefaktur.kundensuchenbutton.Visible = True
            My.Forms.zeefaktur.filterbutton.Visible = True
            My.Forms.zeefaktur.filterdefbutton.Visible = True
            My.Forms.zeefaktur.KryptonButton11.Visible = True
            My.Forms.zeefaktur.KryptonButton12.Visible = True
            My.Forms.zeefaktur.KryptonButton13.Visible = True
            My.Forms.zeefaktur.KryptonButton14.Visible = True
            My.Forms.zeefaktur.KryptonButton15.Visible = True
            My.Forms.zeefaktur.KryptonButton16.Visible = True
            My.Forms.zeefaktur.KryptonButton17.Visible = True
            My.Forms.zeefaktur.KryptonButton18.Visible = True
            My.Forms.zeefaktur.kdstammdatenspeichernbutton.Visible = False
            My.Forms.zeefaktur.kdnotizenspeichernbutton.Visible = False
            My.Forms.zeefaktur.kundeneubutton.Values.Text = StringDecoder.Decode("")
            My.Forms.zeefaktur.kundeneubutton.Values.Image = App.Resources.Resources2.useradd
            My.Forms.zeefaktur.kundeloeschenbutton.Values.Text = StringDecoder.Decode("")
            My.Forms.zeefaktur.kundeloeschenbutton.Values.Image = App.Resources.Resources2.userdelete

            My.Forms.zeefaktur.ContractNumber = GetTextByNumber(position)
            My.Forms.zeefaktur.CurrentCustomerIndex = position

            My.Forms.zeefaktur.KryptonButton16.Text = position & StringDecoder.Decode("#ĭȡ") & My.Forms.zeefaktur.CustomerCount


            If position = 1 Then
                My.Forms.zeefaktur.KryptonButton11.Visible = False
                My.Forms.zeefaktur.KryptonButton12.Visible = False
            Else
                My.Forms.zeefaktur.KryptonButton11.Visible = True
                My.Forms.zeefaktur.KryptonButton12.Visible = True
            End If

            If position = My.Forms.zeefaktur.CustomerCount Then
                My.Forms.zeefaktur.KryptonButton13.Visible = False
                My.Forms.zeefaktur.KryptonButton14.Visible = False
            Else
                My.Forms.zeefaktur.KryptonButton13.Visible = True
                My.Forms.zeefaktur.KryptonButton14.Visible = True
            End If

            Try
                My.Forms.zeefaktur.IsLoadingComplete = False
                connection = New SqlConnection
                builder = New SqlConnectionStringBuilder
                builder.DataSource = My.Forms.zeefaktur.DatabaseServer
                builder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = My.Forms.zeefaktur.DatabaseUser
                builder.Password = My.Forms.zeefaktur.DatabasePassword
                connection.ConnectionString = builder.ConnectionString
                connection.Open()

                command = New SqlCommand(StringDecoder.Decode("") & My.Forms.zeefaktur.CustomerFilter & StringDecoder.Decode("") & My.Forms.zeefaktur.CustomerFilter & StringDecoder.Decode("") & My.Forms.zeefaktur.CustomerFilter & StringDecoder.Decode("*Ūɦ̼") & position, connection)
                reader = command.ExecuteReader
                While reader.Read

                    My.Forms.zeefaktur.NotizBox1.Text = reader(StringDecoder.Decode(""))
                    name1 = reader(StringDecoder.Decode("jŢɯͤ"))
                    name2 = reader(StringDecoder.Decode(""))
                    customerNumber = reader(StringDecoder.Decode(""))
                    salutationCode = reader(StringDecoder.Decode(""))

                    My.Forms.zeefaktur.kundenpanel.ValuesPrimary.Heading = StringDecoder.Decode("") & name1 & StringDecoder.Decode(".ġ") & name2 & StringDecoder.Decode("#Ģɚ") & customerNumber & StringDecoder.Decode("\")
                    My.Forms.zeefaktur.kdnotizenpage.Text = StringDecoder.Decode("")
                    My.Forms.zeefaktur.kdstammdatenpage.Text = StringDecoder.Decode("")
                    My.Forms.zeefaktur.KryptonLabel34.Text = customerNumber
                    My.Forms.zeefaktur.rbox1.Text = name1
                    My.Forms.zeefaktur.rbox2.Text = name2
                    My.Forms.zeefaktur.rbox3.Text = reader(StringDecoder.Decode(""))
                    My.Forms.zeefaktur.rbox4.Text = reader(StringDecoder.Decode("oũɻ"))
                    My.Forms.zeefaktur.rbox5.Text = reader(StringDecoder.Decode("sŮɻ"))
                    My.Forms.zeefaktur.rbox6.Text = reader(StringDecoder.Decode("lŰɵ"))

                    If salutationCode = StringDecoder.Decode("L") Then
                        My.Forms.zeefaktur.raanredebox.SelectedItem = StringDecoder.Decode("LŦɰͳ")
                    End If
                    If salutationCode = StringDecoder.Decode("V") Then
                        My.Forms.zeefaktur.raanredebox.SelectedItem = StringDecoder.Decode("Bűɣʹ")
                    End If
                    If salutationCode = StringDecoder.Decode("[") Then
                        My.Forms.zeefaktur.raanredebox.SelectedItem = StringDecoder.Decode("")
                    End If
                    If salutationCode = StringDecoder.Decode("@") Then
                        My.Forms.zeefaktur.raanredebox.SelectedItem = StringDecoder.Decode("")
                    End If
                    If salutationCode = StringDecoder.Decode("G") Then
                        My.Forms.zeefaktur.raanredebox.SelectedItem = StringDecoder.Decode("CŭɱͯѠ")
                    End If
                    If salutationCode = StringDecoder.Decode("W") Then
                        My.Forms.zeefaktur.raanredebox.SelectedItem = StringDecoder.Decode("")
                    End If


                    If reader(StringDecoder.Decode("důɷͫѷ")) = StringDecoder.Decode("Pűɷͤ") Then
                        My.Forms.zeefaktur.aktivbox.Checked = True
                    Else
                        My.Forms.zeefaktur.aktivbox.Checked = False
                    End If
                    My.Forms.zeefaktur.bbox1.Text = reader(StringDecoder.Decode("hŶɮ"))
                    My.Forms.zeefaktur.bbox2.Text = reader(StringDecoder.Decode("aŮɻ"))
                    My.Forms.zeefaktur.bbox3.Text = reader(StringDecoder.Decode("fŢɬͪ"))
                    My.Forms.zeefaktur.bbox4.Text = reader(StringDecoder.Decode(""))
                    My.Forms.zeefaktur.kbox1.Text = reader(StringDecoder.Decode("pŦɮ̰"))
                    My.Forms.zeefaktur.kbox2.Text = reader(StringDecoder.Decode("pŦɮ̳"))
                    My.Forms.zeefaktur.kbox3.Text = reader(StringDecoder.Decode("pŦɮ̲"))
                    My.Forms.zeefaktur.kbox4.Text = reader(StringDecoder.Decode("eţɹ"))
                    My.Forms.zeefaktur.kbox5.Text = reader(StringDecoder.Decode("`ũɢͫѭ"))

                    If My.Forms.zeefaktur.kbox5.Text = StringDecoder.Decode("") Then
                        My.Forms.zeefaktur.KryptonButton104.Visible = False
                    Else
                        My.Forms.zeefaktur.KryptonButton104.Visible = True
                    End If

                    My.Forms.zeefaktur.kbox6.Text = reader(StringDecoder.Decode("tŧɣ"))

                    If My.Forms.zeefaktur.kbox6.Text = StringDecoder.Decode("") Then
                        My.Forms.zeefaktur.KryptonButton105.Visible = False
                    Else
                        My.Forms.zeefaktur.KryptonButton105.Visible = True
                    End If

                    My.Forms.zeefaktur.KryptonLabel74.Text = CDate(reader(StringDecoder.Decode(""))).Date.ToString.Substring(0, 10)
                    My.Forms.zeefaktur.KryptonLabel75.Text = CDate(reader(StringDecoder.Decode(""))).Date.ToString.Substring(0, 10)


                    If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        My.Forms.zeefaktur.gesperrtbox.Checked = True
                    Else
                        My.Forms.zeefaktur.gesperrtbox.Checked = False
                    End If

                    If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then
                        My.Forms.zeefaktur.spezialkundenbox.Checked = True
                    Else
                        My.Forms.zeefaktur.spezialkundenbox.Checked = False
                    End If

                    contractId = reader(StringDecoder.Decode(""))

                End While
                reader.Close()

                command = New SqlCommand(StringDecoder.Decode("") & contractId.ToString, connection)
                My.Forms.zeefaktur.zuordnungsBox.SelectedItem = command.ExecuteScalar


                My.Forms.zeefaktur.CurrentInvoice = New InvoiceRecord
                command = New SqlCommand(StringDecoder.Decode("") & My.Forms.zeefaktur.ContractNumber & StringDecoder.Decode(""), connection)
                reader = command.ExecuteReader

                While reader.Read

                    previousRecord = My.Forms.zeefaktur.CurrentInvoice
                    My.Forms.zeefaktur.CurrentInvoice = New InvoiceRecord
                    previousRecord.Next = My.Forms.zeefaktur.CurrentInvoice
                    My.Forms.zeefaktur.CurrentInvoice.Previous = previousRecord

                    My.Forms.zeefaktur.CurrentInvoice.Notes = reader(StringDecoder.Decode(""))
                    My.Forms.zeefaktur.CurrentInvoice.CustomerName = reader(StringDecoder.Decode("jŢɯͤ"))
                    My.Forms.zeefaktur.CurrentInvoice.Reference = reader(StringDecoder.Decode(""))
                    My.Forms.zeefaktur.CurrentInvoice.Street = reader(StringDecoder.Decode(""))
                    My.Forms.zeefaktur.CurrentInvoice.PostalCode = reader(StringDecoder.Decode("oũɻ"))
                    My.Forms.zeefaktur.CurrentInvoice.City = reader(StringDecoder.Decode("sŮɻ"))
                    My.Forms.zeefaktur.CurrentInvoice.Country = reader(StringDecoder.Decode("lŰɵ"))
                    My.Forms.zeefaktur.CurrentInvoice.Year = reader(StringDecoder.Decode("lų"))
                    My.Forms.zeefaktur.CurrentInvoice.Number = reader(StringDecoder.Decode("kť"))

                End While
                reader.Close()

                While Not IsNothing(My.Forms.zeefaktur.CurrentInvoice.Previous.Previous)
                    My.Forms.zeefaktur.CurrentInvoice = My.Forms.zeefaktur.CurrentInvoice.Previous
                End While

                My.Forms.zeefaktur.CurrentInvoice.Previous.Dispose()
                My.Forms.zeefaktur.CurrentInvoice.Previous = Nothing

                RefreshFormFields()

                LoadContractRows()

                FillInvoiceGrid(ExecuteLongQuery(My.Forms.zeefaktur.ContractNumber))

                sql = StringDecoder.Decode("")
                sql &= StringDecoder.Decode("") & My.Forms.zeefaktur.KryptonLabel34.Text & StringDecoder.Decode("%ġ")

                sql &= StringDecoder.Decode("")

                command = New SqlCommand(sql, connection)
                If IsDBNull(command.ExecuteScalar) Then
                    My.Forms.zeefaktur.moralgroup.Visible = False
                Else
                    My.Forms.zeefaktur.moralgroup.Visible = True

                    rating = Math.Round(command.ExecuteScalar, 1)
                    My.Forms.zeefaktur.morallab.Text = StringDecoder.Decode("") & FormatFixedLengthCode(rating, 3L, 1L)
                    If rating > 5 Then
                        rating = 5
                    End If
                    My.Forms.zeefaktur.moralbar.Value = rating * 10

                    Select Case rating
                        Case Is < 1
                            My.Forms.zeefaktur.moralbar.ForeColor = Color.Red
                        Case Is < 2
                            My.Forms.zeefaktur.moralbar.ForeColor = Color.Orange
                        Case Is < 3
                            My.Forms.zeefaktur.moralbar.ForeColor = Color.Yellow
                        Case Is < 4
                            My.Forms.zeefaktur.moralbar.ForeColor = Color.DarkKhaki
                        Case Else
                            My.Forms.zeefaktur.moralbar.ForeColor = Color.Lime
                    End Select

                    My.Forms.zeefaktur.moralbar.Visible = True
                End If

                'moral auslesen

                My.Forms.zeefaktur.IsLoadingComplete = True
                connection.Close()


            Catch ex As Exception
                ReportError(ex)
            End Try

            My.Forms.zeefaktur.kdstammdatenspeichernbutton.Visible = False
            My.Forms.zeefaktur.kdnotizenspeichernbutton.Visible = False

        End If

    End Sub


End Module
