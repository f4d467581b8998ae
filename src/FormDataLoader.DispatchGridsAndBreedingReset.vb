Partial Module FormDataLoader
    ''' <summary>
    ''' Rebuilds the single-print grid and the bundle-slip grid from the database for the month
    ''' range set in the four year and month boxes. It does nothing at all unless
    ''' ContractForm.AutoRefresh is True.
    ''' </summary>
    Public Sub LoadDispatchGrids()
        If ContractForm.AutoRefresh = True Then

            ' Both controls are hidden before the reload, and DoEvents lets the form repaint so
            ' they vanish before the blocking queries start. Nothing in this method makes them
            ' visible again.
            ContractForm.einzelversandpb.Visible = False
            ContractForm.bundzettelversandpb.Visible = False
            Application.DoEvents()

            Try
                ' One connection is built from ContractForm's server, database, user name and
                ' password with SQL authentication (IntegratedSecurity False). Every query below
                ' runs on it, and it is closed only after the whole month loop.
                Dim con As New SqlClient.SqlConnection
                Dim conStrBuilder As New SqlClient.SqlConnectionStringBuilder
                ' hx starts as a single space; inside the loop it is overwritten with the month
                ' text used in the SQL filters and in grid column 2.
                Dim hx As String = " "

                With conStrBuilder
                    .DataSource = ContractForm.ServerName
                    .InitialCatalog = ContractForm.DatabaseName
                    .IntegratedSecurity = False
                    .UserID = ContractForm.UserName
                    .Password = ContractForm.Password
                End With

                With con
                    .ConnectionString = conStrBuilder.ConnectionString
                    .Open()
                End With

                'Kunden einlesen:
                Dim firma As String = ""
                ' firma, vorname and nachname are appended to both grid queries just before vtsql,
                ' so whatever this reader leaves in them becomes part of that SQL text.
                Dim vorname As String = ""
                Dim nachname As String = ""

                ' For each row, a field that is empty yields " " and a non-empty one yields "".
                ' With several rows only the last row counts, and with no rows all three stay "".
                Dim cmd As New SqlClient.SqlCommand("select * from Kunde where id = ", con)
                Dim anrdr As SqlClient.SqlDataReader = cmd.ExecuteReader()

                While anrdr.Read()
                    If anrdr("firma") = "" Then
                        firma = " "
                    Else
                        firma = ""
                    End If

                    If anrdr("vorname") = "" Then
                        vorname = " "
                    Else
                        vorname = ""
                    End If

                    If anrdr("nachname") = "" Then
                        nachname = " "
                    Else
                        nachname = ""
                    End If
                End While
                anrdr.Close()

                ' When versandaktivevertraegecb is checked, only contracts without a cancellation
                ' value (Vertrag.kuendigung is NULL) pass; otherwise no contract filter is added.
                Dim vtsql As String
                If ContractForm.versandaktivevertraegecb.Checked Then
                    vtsql = "and Vertrag.kuendigung is NULL "
                Else
                    vtsql = ""
                End If

                'Einzeldrucke aus versandeinzelgrid löschen
                ContractForm.versandeinzelgrid.Rows.Clear()
                'Bundzettel aus versandbundzettelgrid löschen
                ContractForm.versandbundzettelgrid.Rows.Clear()


                ' The year boxes' SelectedItem values are converted to Integer. The month boxes
                ' give zero-based indexes, so adding 1 maps them to months 1 to 12.
                Dim tempjahr1 As Integer = ContractForm.versandvonjahrbox.SelectedItem
                Dim tempjahr2 As Integer = ContractForm.versandbisjahrbox.SelectedItem

                Dim tempmonat1 As Integer = ContractForm.versandvonmonatbox.SelectedIndex + 1
                Dim tempmonat2 As Integer = ContractForm.versandbismonatbox.SelectedIndex + 1

                Dim langhx As String


                Dim datumstextneu As String
                ' Only a forward range is processed. Start month 11 of year Y to end month 2 of
                ' year Y+1 passes because tempjahr1 < tempjahr2. A reversed range skips everything
                ' and leaves both grids empty after the clears above.
                If tempjahr1 < tempjahr2 Or (tempmonat1 <= tempmonat2 And tempjahr1 = tempjahr2) Then
                    Dim mtemp As Integer = tempmonat2
                    Dim jahrtemp As Integer = tempjahr2
                    ' Walks backwards from the end month to the start month inclusive, so the
                    ' newest month's rows are added first. Example: 11/Y to 2/Y+1 visits months 2,
                    ' 1, 12 and 11, four passes in all.
                    Do While jahrtemp > tempjahr1 Or (jahrtemp = tempjahr1 And mtemp >= tempmonat1)
                        ' hx is the month as text; a one-digit month gets a decoded prefix, so
                        ' months 1 to 9 and 10 to 12 produce text of the same length.
                        hx = CStr(mtemp)
                        If hx.Length = 1 Then
                            hx = StringDecoder.Decode("1") & hx
                        End If
                        ' With versandversandtcb checked no extra date condition is added.
                        ' Otherwise datumstextneu compares the year text concatenated with the
                        ' month text against hx.
                        If ContractForm.versandversandtcb.Checked Then
                            datumstextneu = ""
                        Else
                            datumstextneu = "and cast(datepart(year,Datum) as varchar) + Iif(len(cast (datepart(month,Datum) as varchar))=1,'1' + cast (datepart(month,Datum) as varchar),cast (datepart(month,Datum) as varchar)) = '" & hx & "'"
                        End If
                        ' The query right-joins stellung, vertrag, rechnung and kunde, matches the
                        ' record date against hx, and requires at least one of the five Stellung
                        ' columns to be non-null. The lines after it append the jahrtemp and mtemp
                        ' pieces, the name strings, vtsql and datumstextneu, then group by
                        ' rechnung.id.
                        langhx = "Select Rechnung.id from stellung right join (vertrag right join (rechnung right join kunde on rechnung.kundenr = kunde.id) on vertrag.kundenr = kunde.id) on stellung.rechnungsid = rechnung.id where cast(datepart(year,Datum) as varchar) + Iif(len(cast (datepart(month,Datum) as varchar))=1,'1' + cast (datepart(month,Datum) as varchar),cast (datepart(month,Datum) as varchar)) = '" & hx & "' and kunde.id =  "
                        langhx = langhx & "and (Rohr is not Null or Pfette is not Null or Stapeln is not Null or Palette is not Null or Götterung is not Null) "
                        langhx = langhx & ""
                        langhx = langhx & "" & hx & ""
                        langhx = langhx & "" & hx & ""
                        langhx = langhx & "" & CStr(jahrtemp) & "" & CStr(jahrtemp) & "" & CStr(mtemp) & StringDecoder.Decode("*īȡ")
                        langhx = langhx & "" & CStr(jahrtemp) & "" & CStr(jahrtemp) & "" & CStr(mtemp) & StringDecoder.Decode("+Ĩ")
                        langhx = langhx & firma & vorname & nachname & vtsql & datumstextneu & "group by rechnung.id"
                        cmd = New SqlClient.SqlCommand(langhx, con)
                        anrdr = cmd.ExecuteReader()
                        Dim gridzählvar As Long
                        Dim gridzähltemp As Integer
                        Dim gridzählvar2 As Integer
                        ' Each result row's id is used as a repeat count, so the row is added that
                        ' many times; an id of zero or less adds nothing.
                        While anrdr.Read()
                            gridzähltemp = anrdr("id")

                            For gridzählvar2 = 1 To gridzähltemp
                                ' The new row gets its first cell at creation. Count - 1 is then
                                ' the index of that row, so the cell writes that follow land on
                                ' it.
                                ContractForm.versandeinzelgrid.Rows.Add(New Object() {anrdr(StringDecoder.Decode("kť")).ToString})
                                gridzählvar = ContractForm.versandeinzelgrid.Rows.Count - 1

                                ' Cell 1 gets one of two images from Resources2, depending on
                                ' whether zahlung equals a decoded value.
                                If anrdr("zahlung") = StringDecoder.Decode("CŅɏ͑ф") Then
                                    ContractForm.versandeinzelgrid.Rows(gridzählvar).Cells(1).Value = App.Resources.Resources2.NULL
                                Else
                                    ContractForm.versandeinzelgrid.Rows(gridzählvar).Cells(1).Value = App.Resources.Resources2.lorry
                                End If
                                ' Cell 2 holds the month text being processed, a decoded separator
                                ' and jahrtemp, so each row shows which period produced it.
                                ContractForm.versandeinzelgrid.Rows(gridzählvar).Cells(2).Value = hx & StringDecoder.Decode(".") & CStr(jahrtemp)


                                ' Cell 3 joins vorname and nachname with a decoded separator. Cell
                                ' 4 joins a decoded column and id with a second separator.
                                ContractForm.versandeinzelgrid.Rows(gridzählvar).Cells(3).Value = anrdr("vorname") + StringDecoder.Decode("#ĸȡ") + anrdr("nachname")

                                ContractForm.versandeinzelgrid.Rows(gridzählvar).Cells(4).Value = anrdr(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + anrdr("id")
                            Next

                        End While

                        anrdr.Close()
                        ' The second query text is built exactly like the first, so
                        ' versandbundzettelgrid receives the same result set per month, with the
                        ' same repetition and cell layout.
                        langhx = "Select Rechnung.id from stellung right join (vertrag right join (rechnung right join kunde on rechnung.kundenr = kunde.id) on vertrag.kundenr = kunde.id) on stellung.rechnungsid = rechnung.id where cast(datepart(year,Datum) as varchar) + Iif(len(cast (datepart(month,Datum) as varchar))=1,'1' + cast (datepart(month,Datum) as varchar),cast (datepart(month,Datum) as varchar)) = '" & hx & "' and kunde.id =  "
                        langhx = langhx & "and (Rohr is not Null or Pfette is not Null or Stapeln is not Null or Palette is not Null or Götterung is not Null) "
                        langhx = langhx & ""
                        langhx = langhx & "" & hx & ""
                        langhx = langhx & "" & hx & ""
                        langhx = langhx & "" & CStr(jahrtemp) & "" & CStr(jahrtemp) & "" & CStr(mtemp) & StringDecoder.Decode("*īȡ")
                        langhx = langhx & "" & CStr(jahrtemp) & "" & CStr(jahrtemp) & "" & CStr(mtemp) & StringDecoder.Decode("+Ĩ")
                        langhx = langhx & firma & vorname & nachname & vtsql & datumstextneu & "group by rechnung.id"
                        cmd = New SqlClient.SqlCommand(langhx, con)
                        anrdr = cmd.ExecuteReader()
                        Dim gridzählvarlong As Long
                        Dim anzeigealslong As Long


                        While anrdr.Read()
                            ' The id is converted with CInt and drives a Long loop counter; the
                            ' repetition rule is the same as for the first grid.
                            anzeigealslong = CInt(anrdr("id"))

                            For gridzählvarlong = 1 To anzeigealslong
                                ContractForm.versandbundzettelgrid.Rows.Add(New Object() {anrdr(StringDecoder.Decode("kť")).ToString})
                                gridzählvar = ContractForm.versandbundzettelgrid.Rows.Count - 1

                                If anrdr("zahlung") = StringDecoder.Decode("CŅɏ͑ф") Then
                                    ContractForm.versandbundzettelgrid.Rows(gridzählvar).Cells(1).Value = App.Resources.Resources2.NULL
                                Else
                                    ContractForm.versandbundzettelgrid.Rows(gridzählvar).Cells(1).Value = App.Resources.Resources2.lorry
                                End If
                                ContractForm.versandbundzettelgrid.Rows(gridzählvar).Cells(2).Value = hx & StringDecoder.Decode(".") & CStr(jahrtemp)


                                ContractForm.versandbundzettelgrid.Rows(gridzählvar).Cells(3).Value = anrdr("vorname") + StringDecoder.Decode("#ĸȡ") + anrdr("nachname")

                                ContractForm.versandbundzettelgrid.Rows(gridzählvar).Cells(4).Value = anrdr(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + anrdr("id")
                            Next
                        End While
                        anrdr.Close()
                        ' Steps back one month. At 0 it wraps to 12 and decrements the year, so
                        ' the loop condition fails once the month before the start month is
                        ' reached.
                        mtemp = mtemp - 1
                        If mtemp = 0 Then
                            mtemp = 12
                            jahrtemp = jahrtemp - 1
                        End If
                    Loop
                End If


                con.Close()

            Catch ex As Exception
                ' Any failure shows the full exception text. Months not yet processed are skipped,
                ' and rows already added to the grids stay.
                MsgBox(ex.ToString)

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Clears the breeding import text box and hides its two follow-up buttons; no database access.
    ''' </summary>
    Public Sub ResetBreedingControls()
        ContractForm.zuchtimportrtb.Clear()

        ContractForm.etikettenzuchtbutton.Visible = False
        ContractForm.rechnungzuchtbutton.Visible = False

    End Sub

End Module
