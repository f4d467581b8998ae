Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Imports App.Resources

Partial Module FormDataLoader
    ''' <summary>
    ''' Rebuilds rwngrid from Ausgangsrechnungen using the filter radios, three-state checkboxes and
    ''' date pickers on ContractForm. A filtered count is compared with the table's total count
    ''' first. Depending on that result, the method either fills the grid, shows a notice, or
    ''' narrows the date range to one month and calls itself again. It then recomputes totals,
    ''' colours and visibility from the grid rows.
    ''' </summary>
    Public Sub RefreshInvoiceGrid()
        Try
            Dim con As New SqlConnection
            Dim conb As New SqlConnectionStringBuilder
            Dim rechcount As Long
            Dim datencount As Long
            Dim sqlcom As SqlCommand
            Dim sqlred As SqlDataReader
            Dim betrag As Decimal = 0
            Dim bezahlbetrag As Decimal = 0
            Dim mahngebuehr As Decimal = 0
            Dim offenbetrag As Decimal = 0
            Dim kundennr As String
            Dim ereindat As String
            Dim amount As Image
            Dim darstellung As Image
            Dim icon As Image
            Dim icon2 As Image
            Dim erstellungsdatum As String
            Dim buchhaltungstext As String
            Dim wirniemehr As Boolean = False
            Dim mahndatum As String
            Dim anlageninfo As Boolean = False
            Dim rwnnr As Long = 0
            Dim now2 As DateTime
            Dim sum As Decimal
            Dim sumoffen As Decimal
            Dim warn As Integer
            Dim warngrid As DateTime
            Dim selectedrow As DataGridViewRow


            ' Uses the same SQL credentials on ContractForm as the detail loader.
            conb.DataSource = ContractForm.ServerName
            conb.InitialCatalog = ContractForm.DatabaseName
            conb.IntegratedSecurity = False
            conb.UserID = ContractForm.UserName
            conb.Password = ContractForm.Password
            con.ConnectionString = conb.ConnectionString
            con.Open()
            ' The grid is cleared before any query, so a failed query leaves it empty.
            ContractForm.rwngrid.Rows.Clear()

            ' COUNT(nr) counts the rows whose nr is not null.
            sqlcom = New SqlCommand("SELECT COUNT(nr) FROM Ausgangsrechnungen", con)
            rechcount = sqlcom.ExecuteScalar

            ' The number of rows in ausgnadeleted is shown only in the tab caption, then
            ' datencount is reused for the filtered count.
            sqlcom = New SqlCommand("SELECT COUNT(nr) FROM ausgnadeleted", con)
            datencount = sqlcom.ExecuteScalar

            If datencount = 0 Then
                ContractForm.rgrechnungenpage.Text = "Rechnungen"
            Else
                ContractForm.rgrechnungenpage.Text = "Rechnungen {" & datencount & " gelöscht}"
            End If

            ' Each checked radio appends its base COUNT query. The filter fragments that follow
            ' start with AND, so they rely on the base statement already ending in a WHERE clause.
            Dim statement As String = ""

            If ContractForm.rwnradio.Checked Then
                statement += "SELECT COUNT(nr) FROM Ausgangsrechnungen WHERE erledigt IS NULL AND mahnstufe = 0"
            End If

            If ContractForm.rwom1radio.Checked Then
                statement += "SELECT COUNT(nr) FROM Ausgangsrechnungen WHERE erledigt IS NULL AND mahnstufe = 1"
            End If

            If ContractForm.rwom2radio.Checked Then
                statement += "SELECT COUNT(nr) FROM Ausgangsrechnungen WHERE erledigt IS NULL AND mahnstufe = 2"
            End If

            If ContractForm.rwoiradio.Checked Then
                statement += "SELECT COUNT(nr) FROM Ausgangsrechnungen WHERE erledigt IS NULL AND mahnstufe = 3"
            End If

            If ContractForm.rwoaradio.Checked Then
                statement += "Iif(ereinsendung>0,"""
            End If

            If ContractForm.rweradio.Checked Then
                statement += "SELECT COUNT(nr) FROM Ausgangsrechnungen WHERE erledigt IS NOT NULL"
            End If

            If ContractForm.rwaradio.Checked Then
                statement += "SELECT COUNT(nr) FROM Ausgangsrechnungen WHERE nr IS NOT NULL"
            End If

            ' A three-state filter: Checked keeps only storno = 'BT', Unchecked excludes it (a
            ' null counts as not 'BT'), and Indeterminate adds no condition.
            If ContractForm.rwnstornofiltercb.CheckState = CheckState.Checked Then
                statement += " AND storno = 'BT'"
            End If

            If ContractForm.rwnstornofiltercb.CheckState = CheckState.Unchecked Then
                statement += " AND ISNULL(storno, '') <> 'BT'"
            End If

            ' Same three-state rule: Checked keeps non-zero lastschriftbetrag, Unchecked keeps
            ' zero or null, and Indeterminate adds nothing.
            If ContractForm.rwnlastschriftfiltercb.CheckState = CheckState.Checked Then
                statement += " AND lastschriftbetrag <> 0"
            End If

            If ContractForm.rwnlastschriftfiltercb.CheckState = CheckState.Unchecked Then
                statement += " AND ISNULL(lastschriftbetrag, 0) = 0"
            End If

            ' The start date is inclusive. The end filter uses the day after bispicker with <, so
            ' the whole end day is included whatever its time of day.
            If ContractForm.FromCheckBox2.Checked = True Then
                statement += " AND datum >= '" & ContractForm.rwnvonpicker.Value.ToString.Substring(0, 10) & "'"
            End If

            If ContractForm.ToCheckBox2.Checked Then
                statement += " AND datum < '" & ContractForm.rwnbispicker.Value.AddDays(1).ToString.Substring(0, 10) & "'"
            End If

            sqlcom = New SqlCommand(statement, con)
            datencount = sqlcom.ExecuteScalar

            ' When the filtered count is larger than the total, the grid is not filled. IsDraft is
            ' True for the length of this branch and reset afterwards.
            If datencount > rechcount Then
                ContractForm.IsDraft = True
                ContractForm.IsChecked = False
                If ContractForm.IsReady2 = False Then
                    If ContractForm.KryptonCheckButton2.Checked = True Then
                        ContractForm.rwnvonpicker.Value = CDate("1" + ContractForm.SelectedInvoiceDate.Month.ToString + "/" + ContractForm.SelectedInvoiceDate.Year.ToString)
                        ' The last day comes from DaysInMonth; for a 30-day month 6 the text
                        ' becomes 30/6/ followed by the year, and CDate parses it in the current
                        ' culture.
                        ContractForm.rwnbispicker.Value = CDate(DateTime.DaysInMonth(ContractForm.SelectedInvoiceDate.Year, ContractForm.SelectedInvoiceDate.Month).ToString + "/" + ContractForm.SelectedInvoiceDate.Month.ToString + "/" + ContractForm.SelectedInvoiceDate.Year.ToString)
                        ContractForm.KryptonCheckButton1.Checked = True
                        ContractForm.IsChecked = True
                        ' The recursive call runs with the new month range. After it returns, this
                        ' call continues to con.Close and the totals loop.
                        RefreshInvoiceGrid()
                    Else
                        ' Shows how many records the filter matched compared with the total, and
                        ' shows the error panel.
                        ContractForm.rwnerrorlabel.Text = "Es sind " & datencount.ToString & " Datensätze vorhanden, von denen " & rechcount.ToString & " angezeigt werden"
                        ContractForm.rwnerrorlabel.Visible = True
                        ContractForm.rwnerrorpanel.Visible = True
                    End If
                Else
                    ContractForm.rwnerrorlabel.Text = "Es sind " & datencount.ToString & " Datensätze vorhanden, von denen " & rechcount.ToString & " angezeigt werden"
                    ContractForm.rwnerrorlabel.Visible = True
                    ContractForm.rwnerrorpanel.Visible = True
                End If
                ContractForm.IsDraft = False
            Else
                ContractForm.rwnerrorlabel.Visible = False
                ContractForm.rwnerrorpanel.Visible = False
                ' Once the grid has been filled before, pending UI messages are processed before
                ' the new read starts.
                If ContractForm.IsReady2 = True Then Application.DoEvents()
                buchhaltungstext = ""
                kundennr = ""
                mahndatum = ""
                statement = ""
                ' Builds the same filter as the count query, but with SELECT *, and sorts the rows
                ' by datum and then nr.
                If ContractForm.rwnradio.Checked Then
                    statement += "SELECT * FROM Ausgangsrechnungen WHERE erledigt IS NULL AND mahnstufe = 0"
                End If

                If ContractForm.rwom1radio.Checked Then
                    statement += "SELECT * FROM Ausgangsrechnungen WHERE erledigt IS NULL AND mahnstufe = 1"
                End If

                If ContractForm.rwom2radio.Checked Then
                    statement += "SELECT * FROM Ausgangsrechnungen WHERE erledigt IS NULL AND mahnstufe = 2"
                End If

                If ContractForm.rwoiradio.Checked Then
                    statement += "SELECT * FROM Ausgangsrechnungen WHERE erledigt IS NULL AND mahnstufe = 3"
                End If

                If ContractForm.rwoaradio.Checked Then
                    statement += ""
                End If

                If ContractForm.rweradio.Checked Then
                    statement += "SELECT * FROM Ausgangsrechnungen WHERE erledigt IS NOT NULL"
                End If

                If ContractForm.rwaradio.Checked Then
                    statement += "SELECT * FROM Ausgangsrechnungen WHERE nr IS NOT NULL"
                End If

                If ContractForm.rwnstornofiltercb.CheckState = CheckState.Checked Then
                    statement += " AND storno = 'BT'"
                End If

                If ContractForm.rwnstornofiltercb.CheckState = CheckState.Unchecked Then
                    statement += " AND ISNULL(storno, '') <> 'BT'"
                End If

                If ContractForm.rwnlastschriftfiltercb.CheckState = CheckState.Checked Then
                    statement += " AND lastschriftbetrag <> 0"
                End If

                If ContractForm.rwnlastschriftfiltercb.CheckState = CheckState.Unchecked Then
                    statement += " AND ISNULL(lastschriftbetrag, 0) = 0"
                End If

                If ContractForm.FromCheckBox2.Checked = True Then
                    statement += " AND datum >= '" & ContractForm.rwnvonpicker.Value.ToString.Substring(0, 10) & "'"
                End If

                If ContractForm.ToCheckBox2.Checked Then
                    statement += " AND datum < '" & ContractForm.rwnbispicker.Value.AddDays(1).ToString.Substring(0, 10) & "'"
                End If
                statement += " ORDER BY datum, nr"

                sqlcom = New SqlCommand(statement & "", con)
                sqlred = sqlcom.ExecuteReader
                Do While sqlred.Read

                    ' A null erledigt marks a row as open; an open row gets the NULL image and a
                    ' done row gets the tick.
                    If IsDBNull(sqlred("erledigt")) Then
                        anlageninfo = True
                    Else
                        anlageninfo = False
                    End If

                    If anlageninfo Then
                        amount = Resources2.NULL
                    Else
                        amount = Resources2.tick
                    End If

                    ' With betrag 200, bezahltbetrag 50 and kosten 10, the open amount is 140. Any
                    ' payment at or above betrag forces it to 0 and shows the money icon.
                    betrag = Math.Round(sqlred("betrag"), 2)
                    bezahlbetrag = Math.Round(sqlred("bezahltbetrag"), 2)
                    mahngebuehr = Math.Round(sqlred("kosten"), 2)
                    offenbetrag = betrag - bezahlbetrag - mahngebuehr

                    If betrag <= bezahlbetrag Then
                        icon = Resources2.money
                        offenbetrag = 0
                    ElseIf bezahlbetrag = 0 Then
                        icon = Resources2.NULL
                    Else
                        icon = Resources2.moneyhalf
                    End If

                    If sqlred("ruecklastschrift") = "BT" Then
                        icon2 = Resources2.ruecklastschrift
                    Else
                        icon2 = Resources2.NULL
                    End If

                    If sqlred("Ziel") = "BT" Then
                        buchhaltungstext = "Niemehr"
                    Else
                        buchhaltungstext = "Ja"
                    End If

                    ' nr is left-padded with "1" to 5 characters and a one-character jahr gets one
                    ' "1". For example, jahres 20, jahr 7 and nr 42 give 20 + 17 + 11142 =
                    ' 201711142.
                    ereindat = sqlred("nr")
                    Do While ereindat.Length < 5
                        ereindat = "1" + ereindat
                    Loop

                    erstellungsdatum = sqlred("jahr")

                    If erstellungsdatum.Length = 1 Then erstellungsdatum = "1" + erstellungsdatum
                    ereindat = sqlred("jahres").ToString + erstellungsdatum + ereindat

                    If sqlred("Ziel") = "BT" Then
                        wirniemehr = True
                    Else
                        wirniemehr = False
                    End If

                    ' Zero leaves the column blank; any other amount is formatted with width 2 and
                    ' 2 decimals, followed by a "$".
                    If sqlred("lastschriftbetrag") = 0 Then
                        kundennr = ""
                    Else
                        kundennr = FormatFixedLengthCode(sqlred("lastschriftbetrag"), 2, 2) + "$"

                    End If

                    rwnnr = sqlred("mahnstufe")

                    ' No date is shown when the invoice is paid or erledigt is set. Otherwise
                    ' mahnstufe 0, 1 and 2 pick mahnen1, mahnen2 and mahnen3, and stage 3 shows
                    ' none.
                    If bezahlbetrag >= betrag Or anlageninfo = False Then
                        mahndatum = ""
                    Else
                        Select Case rwnnr
                            Case 0
                                mahndatum = CDate(sqlred("mahnen1")).ToString.Substring(0, 10)
                                ' Keeps characters 0-5 and 8-9 of a dd.MM.yyyy text, which drops
                                ' the century: dd.MM.yyyy becomes dd.MM.yy.
                                mahndatum = mahndatum.Substring(0, 6) + mahndatum.Substring(8, 2)
                            Case 1
                                mahndatum = CDate(sqlred("mahnen2")).ToString.Substring(0, 10)
                                mahndatum = mahndatum.Substring(0, 6) + mahndatum.Substring(8, 2)
                            Case 2
                                mahndatum = CDate(sqlred("mahnen3")).ToString.Substring(0, 10)
                                mahndatum = mahndatum.Substring(0, 6) + mahndatum.Substring(8, 2)
                            Case 3
                                mahndatum = ""
                        End Select
                    End If

                    ' A paid row with nothing open counts the days from datum to bezahlt; any
                    ' other row counts the days from datum to today. For example, an unpaid
                    ' invoice dated 10 days ago gives 10.
                    If Not IsDBNull(sqlred("bezahlt")) And offenbetrag = 0 Then
                        now2 = CDate(sqlred("bezahlt")).Date
                        warngrid = CDate(sqlred("datum"))
                        warn = CInt(now2.Subtract(warngrid.Date).TotalDays)
                    Else
                        now2 = DateTime.Now.Date
                        warngrid = CDate(sqlred("datum")).Date
                        warn = CInt(now2.Subtract(warngrid.Date).TotalDays)
                    End If

                    ' A storno row overrides the earlier results: cross icon, zero days, no
                    ' dunning date and nothing open.
                    If sqlred("storno") = "BT" Then
                        darstellung = Resources2.cross
                        warn = 0
                        mahndatum = ""
                        offenbetrag = 0
                    Else
                        darstellung = Resources2.NULL
                    End If

                    ' Both calls differ only in column 15. The later loop relies on this column
                    ' order: 10 betrag, 13 open amount, 14 direct-debit text, 15 dunning date and
                    ' 18 wirniemehr.
                    If Not mahndatum = "" Then
                        ContractForm.rwngrid.Rows.Add(sqlred("Kundennummer").ToString, amount, icon, darstellung, icon2, buchhaltungstext, ereindat, CDate(sqlred("datum")), sqlred("nr"), sqlred("Jahres") + "-" + sqlred("jahr"), Convert.ToDouble(betrag), Convert.ToDouble(bezahlbetrag), Convert.ToDouble(mahngebuehr), Convert.ToDouble(offenbetrag), kundennr, CDate(mahndatum), warn, CStr(rwnnr), wirniemehr)
                    Else
                        ContractForm.rwngrid.Rows.Add(sqlred("Kundennummer").ToString, amount, icon, darstellung, icon2, buchhaltungstext, ereindat, CDate(sqlred("datum")), sqlred("nr"), sqlred("Jahres") + "-" + sqlred("jahr"), Convert.ToDouble(betrag), Convert.ToDouble(bezahlbetrag), Convert.ToDouble(mahngebuehr), Convert.ToDouble(offenbetrag), kundennr, "", warn, CStr(rwnnr), wirniemehr)
                    End If
                Loop
                sqlred.Close()
                ' IsReady2 stays True after the first fill. It turns off the one-month narrowing
                ' above and turns on the DoEvents call.
                ContractForm.IsReady2 = True
            End If
            con.Close()

            ContractForm.CountBox.Text = "" & ContractForm.rwngrid.RowCount.ToString
            sum = 0
            sumoffen = 0
            ' Sums columns 10 and 13. A dunning date of today or earlier is coloured Khaki, and
            ' the direct-debit text is struck through unless wirniemehr is True.
            For Each selectedrow In ContractForm.rwngrid.Rows
                sum += CDec(selectedrow.Cells(10).Value)
                sumoffen += CDec(selectedrow.Cells(13).Value)
                If Not selectedrow.Cells(15).Value.ToString = "" Then
                    If Date.Now.Date >= CDate(selectedrow.Cells(15).Value) Then
                        selectedrow.Cells(15).Style.BackColor = Color.Khaki
                    Else
                        selectedrow.Cells(15).Style.BackColor = Color.White
                    End If
                Else
                    selectedrow.Cells(15).Style.BackColor = Color.White
                End If

                If CBool(selectedrow.Cells(18).Value) Then
                    selectedrow.Cells(14).Style.Font = New System.Drawing.Font("", 8, System.Drawing.FontStyle.Regular)
                Else
                    selectedrow.Cells(14).Style.Font = New System.Drawing.Font("", 8, System.Drawing.FontStyle.Strikeout)
                End If
            Next

            ' The totals are formatted with width 7 and 2 decimals.
            ContractForm.rwnbetragbox.Text = "" + FormatFixedLengthCode(CStr(sum), 7, 2)
            ContractForm.rwnoffenbox.Text = "" + FormatFixedLengthCode(CStr(sumoffen), 7, 2)

            ' An empty grid hides both groups and the search box. A filled grid shows only the
            ' multi group and the search box, and leaves rwnsinglegroup as it was.
            If ContractForm.rwngrid.RowCount = 0 Then
                ContractForm.rwnsinglegroup.Visible = False
                ContractForm.rwnmultigroup.Visible = False
                ContractForm.rwnsuchbox.Visible = False
            Else
                ContractForm.rwnmultigroup.Visible = True
                ContractForm.rwnsuchbox.Visible = True
            End If

            ' IsChecked is held False while the search text is cleared, then restored, so any code
            ' that reads it during that text change sees False.
            Dim okread As Boolean = ContractForm.IsChecked
            ContractForm.IsChecked = False
            ContractForm.rwnsuchbox.Text = ""
            ContractForm.IsChecked = okread


        Catch ex As Exception
            ' Any failure is passed to ReportError, and the grid keeps whatever rows had been
            ' added by then.
            ReportError(ex)
        End Try

    End Sub

End Module
