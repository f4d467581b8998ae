Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Partial Module FormDataLoader

    Public Sub LoadSettingsFromDatabase()
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            builder.DataSource = zeefaktur.DatabaseServer
            builder.InitialCatalog = zeefaktur.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = zeefaktur.DatabaseUser
            builder.Password = zeefaktur.DatabasePassword
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New SqlCommand("", connection)
            Dim reader As SqlDataReader = command.ExecuteReader
            Do While reader.Read
                zeefaktur.SettingsValues(1) = reader("").ToString
                zeefaktur.KryptonTextBox41.Text = zeefaktur.SettingsValues(1)
                zeefaktur.SettingsValues(2) = reader("").ToString
                zeefaktur.KryptonTextBox42.Text = zeefaktur.SettingsValues(2)

                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.via01cb.Checked = False
                Else
                    zeefaktur.via01cb.Checked = True
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.via02cb.Checked = False
                Else
                    zeefaktur.via02cb.Checked = True
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.via03cb.Checked = False
                Else
                    zeefaktur.via03cb.Checked = True
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.KryptonCheckBox30.Checked = True
                Else
                    zeefaktur.KryptonCheckBox30.Checked = False
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.KryptonCheckBox28.Checked = True
                Else
                    zeefaktur.KryptonCheckBox28.Checked = False
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.KryptonCheckBox29.Checked = True
                Else
                    zeefaktur.KryptonCheckBox29.Checked = False
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.KryptonCheckBox31.Checked = True
                Else
                    zeefaktur.KryptonCheckBox31.Checked = False
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.KryptonCheckBox32.Checked = True
                Else
                    zeefaktur.KryptonCheckBox32.Checked = False
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.KryptonCheckBox36.Checked = True
                Else
                    zeefaktur.KryptonCheckBox36.Checked = False
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.vik01cb.Checked = False
                Else
                    zeefaktur.vik01cb.Checked = True
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.vik02cb.Checked = False
                Else
                    zeefaktur.vik02cb.Checked = True
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.vik03cb.Checked = False
                Else
                    zeefaktur.vik03cb.Checked = True
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.vik04cb.Checked = True
                Else
                    zeefaktur.vik04cb.Checked = False
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.vgk01cb.Checked = False
                Else
                    zeefaktur.vgk01cb.Checked = True
                End If
                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.vgk02cb.Checked = False
                Else
                    zeefaktur.vgk02cb.Checked = True
                End If
                If reader(StringDecoder.Decode("hŵɣͪ")) = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.lvakcb.Checked = True
                Else
                    zeefaktur.lvakcb.Checked = False
                End If
                If reader(StringDecoder.Decode("hŵɣ͠")) = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.lvaacb.Checked = True
                Else
                    zeefaktur.lvaacb.Checked = False
                End If
                If reader(StringDecoder.Decode("hŵɷͪ")) = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.lvukcb.Checked = True
                Else
                    zeefaktur.lvukcb.Checked = False
                End If

                zeefaktur.cpfadtb.Text = CStr(reader(""))
                zeefaktur.spfadtb.Text = CStr(reader(""))
                zeefaktur.cwordvorlagetb.Text = CStr(reader(""))
                zeefaktur.srkundetb.Text = CStr(reader(""))
                zeefaktur.srrabatttb.Text = CStr(reader(""))
                zeefaktur.cwordvorlagetb.Text = CStr(reader(""))
                zeefaktur.cmailservertb.Text = CStr(reader(""))
                zeefaktur.cmailusertb.Text = CStr(reader(""))
                zeefaktur.cmailpasswordtb.Text = MapAndReverse(CStr(reader("")), False)
                zeefaktur.cmailsendertb.Text = CStr(reader(""))

                If reader("") = StringDecoder.Decode("Pűɷͤ") Then
                    zeefaktur.optlslvrgradio.Checked = True
                Else
                    zeefaktur.optlslvlbradio.Checked = True
                End If

                zeefaktur.aggueltigkeittb.Text = reader("").ToString
                zeefaktur.maxrgtb.Text = reader("").ToString
                zeefaktur.standardversandcombo.SelectedIndex = CInt(reader(""))

                Select Case reader("")
                    Case 0
                        zeefaktur.sdls0rb.Checked = True
                    Case 1
                        zeefaktur.sdls1rb.Checked = True
                    Case 2
                        zeefaktur.sdls2rb.Checked = True
                End Select
            Loop
            reader.Close()

            zeefaktur.ctempdirtb.Text = zeefaktur.TempDirectory

            zeefaktur.druckvorlagengrid.Rows.Clear()
            zeefaktur.druckvorlagengrid.Rows.Add(2, "")
            zeefaktur.druckvorlagengrid.Rows.Add(4, "")
            zeefaktur.druckvorlagengrid.Rows.Add(1, "")
            zeefaktur.druckvorlagengrid.Rows.Add(5, "")
            zeefaktur.druckvorlagengrid.Rows.Add(7, "")
            zeefaktur.druckvorlagengrid.Rows.Add(6, "")
            zeefaktur.druckvorlagengrid.Rows.Add(3, "")
            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        zeefaktur.optionenspeichernbutton.Visible = False
    End Sub

    Public Sub ResetCustomerForm()
        'KRYPTON MORALBAR
        zeefaktur.moralbar.Visible = False
        zeefaktur.moralgroup.Visible = False
        zeefaktur.kundenbuttonpanel.Visible = False
        'KRYPTON MORALBAR

        If zeefaktur.kdstammdatenpage.Visible = True Then
            zeefaktur.KryptonNavigator1.SelectedPage = zeefaktur.kdstammdatenpage
        End If
        zeefaktur.kdstammdatenpage.Text = ""
        zeefaktur.kdnotizenpage.Text = ""
        zeefaktur.mkbl = False
        zeefaktur.nkd = True

        zeefaktur.kundensuchenbutton.Visible = False
        zeefaktur.filterbutton.Visible = False
        zeefaktur.filterdefbutton.Visible = False
        zeefaktur.kdvertraegepage.Visible = False
        zeefaktur.kdrechnungenpage.Visible = False
        zeefaktur.KryptonButton11.Visible = False
        zeefaktur.KryptonButton12.Visible = False
        zeefaktur.KryptonButton13.Visible = False
        zeefaktur.KryptonButton14.Visible = False
        zeefaktur.KryptonButton15.Visible = False
        zeefaktur.KryptonButton16.Visible = False
        zeefaktur.KryptonButton17.Visible = False
        zeefaktur.KryptonButton18.Visible = False
        zeefaktur.kdstammdatenspeichernbutton.Visible = False
        zeefaktur.kdnotizenspeichernbutton.Visible = False

        zeefaktur.kundeneubutton.Values.Text = ""
        zeefaktur.kundeneubutton.Values.Image = My.Resources.disk2

        zeefaktur.kundeloeschenbutton.Values.Text = ""
        zeefaktur.kundeloeschenbutton.Values.Image = My.Resources.cancelgross

        zeefaktur.kundenpanel.ValuesPrimary.Heading = ""
        zeefaktur.KryptonLabel74.Text = Date.Now.ToString.Substring(0, 10)
        zeefaktur.KryptonLabel75.Text = Date.Now.ToString.Substring(0, 10)
        zeefaktur.aktivbox.Checked = True
        zeefaktur.gesperrtbox.Checked = False
        zeefaktur.spezialkundenbox.Checked = False
        zeefaktur.NotizBox1.Text = ""
        zeefaktur.kbox1.Text = ""
        zeefaktur.kbox2.Text = ""
        zeefaktur.kbox3.Text = ""
        zeefaktur.kbox4.Text = ""
        zeefaktur.kbox5.Text = ""
        zeefaktur.kbox6.Text = ""
        zeefaktur.bbox1.Text = ""
        zeefaktur.bbox2.Text = ""
        zeefaktur.bbox3.Text = ""
        zeefaktur.bbox4.Text = ""
        zeefaktur.rbox1.Text = ""
        zeefaktur.rbox2.Text = ""
        zeefaktur.rbox3.Text = ""
        zeefaktur.rbox4.Text = "E"
        zeefaktur.rbox5.Text = ""
        zeefaktur.rbox6.Text = ""
        zeefaktur.zuordnungsBox.SelectedIndex = 0
        zeefaktur.CurrentRecord = New InvoiceRecord
        zeefaktur.raanredebox.SelectedIndex = 0
        zeefaktur.CurrentRecord.Notes = "L"
        zeefaktur.CurrentRecord.CustomerName = ""
        zeefaktur.CurrentRecord.Reference = ""
        zeefaktur.CurrentRecord.Street = ""
        zeefaktur.CurrentRecord.PostalCode = "E"
        zeefaktur.CurrentRecord.City = ""
        zeefaktur.CurrentRecord.Country = ""
        zeefaktur.CurrentRecord.Year = 1
        zeefaktur.CurrentRecord.Number = 0
        RefreshFormFields()
        Try
            Dim connection As New SqlConnection
            Dim builder As New SqlConnectionStringBuilder
            builder.DataSource = zeefaktur.DatabaseServer
            builder.InitialCatalog = zeefaktur.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = zeefaktur.DatabaseUser
            builder.Password = zeefaktur.DatabasePassword
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            Dim command As New SqlCommand("select top 1 nr from KUNDEN order by nr desc", connection)
            If IsDBNull(command.ExecuteScalar) = False Then
                zeefaktur.KryptonLabel34.Text = CStr(CInt(command.ExecuteScalar) + 1)

                Do While zeefaktur.KryptonLabel34.Text.Length < 8
                    zeefaktur.KryptonLabel34.Text = "1" + zeefaktur.KryptonLabel34.Text
                Loop
            Else
                zeefaktur.KryptonLabel34.Text = ""
            End If
            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
        zeefaktur.mkbl = True
    End Sub

End Module
