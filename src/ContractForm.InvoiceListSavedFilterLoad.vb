' Loads a saved invoice-list filter profile into the form's controls when the user picks an entry
' in ListSelectionCombo. Entry 0 resets the filter controls to neutral defaults. Any other entry
' opens a SQL Server connection built from the form's ServerName, DatabaseName, UserName and
' Password fields and reads that profile's settings table. Each column is mapped onto a checkbox,
' radio button or grid tick. For tri-state checkboxes, a NULL column becomes Indeterminate, and
' the article and article-group grids are ticked from delimited ID lists stored in the row. Any
' exception in the load is passed to FormDataLoader.ReportError.
Imports System.Data.SqlClient
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every selection change; the selected index alone decides between a reset and a
    ''' database load.
    ''' </summary>
    Private Sub SavedFilterSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListSelectionCombo.SelectedIndexChanged
        Dim bz As Integer
        Dim h1, h2 As String
        Dim bs, bs1, bs2, bs3 As DataGridViewRow
        ' Index 0 is the "no profile" entry: nothing is read, and the controls return to defaults
        ' so a new profile can be set up and saved under a new name.
        If ListSelectionCombo.SelectedIndex = 0 Then
            ' With no stored profile selected there is nothing to delete, so the button is hidden
            ' here and shown again in the load branch.
            ListDeleteButton.Visible = False
            bdrllsaendernbutton.Text = "Profil speichern"
            ListNameTextBox.Text = ""
            ' Indeterminate is the "do not filter on this" state, the same state a NULL column
            ' produces in the load branch below.
            ReversalCheckBox.CheckState = CheckState.Indeterminate
            SettledCheckBox.CheckState = CheckState.Indeterminate
            bdrllastschriftcb.CheckState = CheckState.Indeterminate
            bdrlruecklastschriftcb.CheckState = CheckState.Indeterminate
            UnpaidCheckBox.CheckState = CheckState.Indeterminate
            PartialPaymentCheckBox.CheckState = CheckState.Indeterminate
            FullyPaidCheckBox.CheckState = CheckState.Indeterminate
            bdrlforderungsausfallcb.CheckState = CheckState.Indeterminate
            ReminderFeesCheckBox.CheckState = CheckState.Indeterminate
            CashDiscountCheckBox.CheckState = CheckState.Indeterminate
            bdrlvertragsrechnungcb.CheckState = CheckState.Indeterminate
            BookedCheckBox.CheckState = CheckState.Indeterminate
            ' The dunning level is a two-state switch, unlike the tri-state flags above; Unchecked
            ' matches what a NULL MAHNSTUFE produces when loading.
            DunningLevelCheckBox.CheckState = CheckState.Unchecked
            bdrlartikelfiltercb.Checked = False
            bdrlartikelgruppenfiltercb.Checked = False
            bdrlaexistiertradio.Checked = True
            bdrlgexistiertradio.Checked = True
            bdrlaoderradio.Checked = True
            bdrlgoderradio.Checked = True
            ' Untick column 1 of every row in both grids so no article or group is pre-selected;
            ' column 0 holds the ID that the load branch matches against.
            For Each bs In bdrlagrid.Rows
                bs.Cells(1).Value = False
            Next
            For Each bs In ArticleGroupGrid.Rows
                bs.Cells(1).Value = False
            Next
        Else
            ListDeleteButton.Visible = True
            bdrllsaendernbutton.Text = "Profil speichern"
            ' The profile name shown in the combo is also the suffix of its settings table name,
            ' which the query below relies on.
            ListNameTextBox.Text = ListSelectionCombo.SelectedItem
            Try
                Dim bdrl2 As New SqlConnection
                Dim bdrl1 As New SqlConnectionStringBuilder
                Dim bg As String = ""
                Dim blj As Long = 0
                bdrl1.DataSource = ServerName
                bdrl1.InitialCatalog = DatabaseName
                bdrl1.IntegratedSecurity = False
                bdrl1.UserID = UserName
                bdrl1.Password = Password
                bdrl2.ConnectionString = bdrl1.ConnectionString
                bdrl2.Open()
                ' Each profile has its own table named Einstellungen_Liste_ plus the profile name.
                ' Doubling any "]" keeps the name inside the bracket-quoted identifier; for
                ' example, profile "A]B" becomes [Einstellungen_Liste_A]]B]. The decoded suffix is
                ' appended after the closing bracket.
                Dim kom2 As New SqlCommand("SELECT * FROM " & "[Einstellungen_Liste_" & CStr(ListSelectionCombo.SelectedItem).Replace("]", "]]") & "]" & StringDecoder.Decode("&"), bdrl2)
                Dim bt As SqlDataReader = kom2.ExecuteReader
                ' Every row writes to the same controls, so if the table holds several rows, the
                ' last row read sets the final state.
                While bt.Read()
                    ' Pattern for the flag columns down to GEBUCHT: NULL gives Indeterminate, the
                    ' decoded marker value gives Checked, and any other value gives Unchecked.
                    If IsDBNull(bt("STORNO")) Then
                        ReversalCheckBox.CheckState = CheckState.Indeterminate
                    Else
                        If bt("STORNO") = StringDecoder.Decode("Pűɷͤ") Then
                            ReversalCheckBox.CheckState = CheckState.Checked
                        Else
                            ReversalCheckBox.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("ERLEDIGT")) Then
                        SettledCheckBox.CheckState = CheckState.Indeterminate
                    Else
                        If bt("ERLEDIGT") = StringDecoder.Decode("Pűɷͤ") Then
                            SettledCheckBox.CheckState = CheckState.Checked
                        Else
                            SettledCheckBox.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("LASTSCHRIFT")) Then
                        bdrllastschriftcb.CheckState = CheckState.Indeterminate
                    Else
                        If bt("LASTSCHRIFT") = StringDecoder.Decode("Pűɷͤ") Then
                            bdrllastschriftcb.CheckState = CheckState.Checked
                        Else
                            bdrllastschriftcb.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("RUECKLASTSCHRIFT")) Then
                        bdrlruecklastschriftcb.CheckState = CheckState.Indeterminate
                    Else
                        If bt("RUECKLASTSCHRIFT") = StringDecoder.Decode("Pűɷͤ") Then
                            bdrlruecklastschriftcb.CheckState = CheckState.Checked
                        Else
                            bdrlruecklastschriftcb.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("NICHTBEZAHLT")) Then
                        UnpaidCheckBox.CheckState = CheckState.Indeterminate
                    Else
                        If bt("NICHTBEZAHLT") = StringDecoder.Decode("Pűɷͤ") Then
                            UnpaidCheckBox.CheckState = CheckState.Checked
                        Else
                            UnpaidCheckBox.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("TEILZAHLUNG")) Then
                        PartialPaymentCheckBox.CheckState = CheckState.Indeterminate
                    Else
                        If bt("TEILZAHLUNG") = StringDecoder.Decode("Pűɷͤ") Then
                            PartialPaymentCheckBox.CheckState = CheckState.Checked
                        Else
                            PartialPaymentCheckBox.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("KOMPLETTBEZAHLT")) Then
                        FullyPaidCheckBox.CheckState = CheckState.Indeterminate
                    Else
                        If bt("KOMPLETTBEZAHLT") = StringDecoder.Decode("Pűɷͤ") Then
                            FullyPaidCheckBox.CheckState = CheckState.Checked
                        Else
                            FullyPaidCheckBox.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("FORDERUNGSAUSFALL")) Then
                        bdrlforderungsausfallcb.CheckState = CheckState.Indeterminate
                    Else
                        If bt("FORDERUNGSAUSFALL") = StringDecoder.Decode("Pűɷͤ") Then
                            bdrlforderungsausfallcb.CheckState = CheckState.Checked
                        Else
                            bdrlforderungsausfallcb.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("MAHNGEBUEHREN")) Then
                        ReminderFeesCheckBox.CheckState = CheckState.Indeterminate
                    Else
                        If bt("MAHNGEBUEHREN") = StringDecoder.Decode("Pűɷͤ") Then
                            ReminderFeesCheckBox.CheckState = CheckState.Checked
                        Else
                            ReminderFeesCheckBox.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("SKONTO")) Then
                        CashDiscountCheckBox.CheckState = CheckState.Indeterminate
                    Else
                        If bt("SKONTO") = StringDecoder.Decode("Pűɷͤ") Then
                            CashDiscountCheckBox.CheckState = CheckState.Checked
                        Else
                            CashDiscountCheckBox.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("VERTRAGSRECHNUNG")) Then
                        bdrlvertragsrechnungcb.CheckState = CheckState.Indeterminate
                    Else
                        If bt("VERTRAGSRECHNUNG") = StringDecoder.Decode("Pűɷͤ") Then
                            bdrlvertragsrechnungcb.CheckState = CheckState.Checked
                        Else
                            bdrlvertragsrechnungcb.CheckState = CheckState.Unchecked
                        End If
                    End If
                    If IsDBNull(bt("GEBUCHT")) Then
                        BookedCheckBox.CheckState = CheckState.Indeterminate
                    Else
                        If bt("GEBUCHT") = StringDecoder.Decode("Pűɷͤ") Then
                            BookedCheckBox.CheckState = CheckState.Checked
                        Else
                            BookedCheckBox.CheckState = CheckState.Unchecked
                        End If
                    End If
                    ' A NULL level turns the dunning filter off; a non-null level turns it on and
                    ' selects the matching radio button.
                    If IsDBNull(bt("MAHNSTUFE")) Then
                        DunningLevelCheckBox.CheckState = CheckState.Unchecked
                    Else
                        DunningLevelCheckBox.CheckState = CheckState.Checked
                        ' Only levels 0 to 3 have a radio button; any other value still checks the
                        ' box but leaves whichever radio was selected before.
                        Select Case bt("MAHNSTUFE")
                            Case 0
                                DunningLevel0Radio.Checked = True
                            Case 1
                                DunningLevel1Radio.Checked = True
                            Case 2
                                DunningLevel2Radio.Checked = True
                            Case 3
                                DunningLevel3Radio.Checked = True
                        End Select
                    End If


                    ' These six columns have no NULL branch: the decoded marker value selects one
                    ' option and any other value selects the other.
                    If bt("ARTIKELFILTER") = StringDecoder.Decode("Pűɷͤ") Then
                        bdrlartikelfiltercb.Checked = True
                    Else
                        bdrlartikelfiltercb.Checked = False
                    End If

                    If bt("ARTIKELGRUPPENFILTER") = StringDecoder.Decode("Pűɷͤ") Then
                        bdrlartikelgruppenfiltercb.Checked = True
                    Else
                        bdrlartikelgruppenfiltercb.Checked = False
                    End If

                    ' The existence and AND/OR choices are set by checking one radio of each pair;
                    ' the other branch checks the opposite radio instead.
                    If bt("ARTIKELEXISTIERT") = StringDecoder.Decode("Pűɷͤ") Then
                        bdrlaexistiertradio.Checked = True
                    Else
                        bdrlaexistiertnichtradio.Checked = True
                    End If

                    If bt("GRUPPEEXISTIERT") = StringDecoder.Decode("Pűɷͤ") Then
                        bdrlgexistiertradio.Checked = True
                    Else
                        bdrlgexistiertnichtradio.Checked = True
                    End If

                    If bt("ARTIKELUND") = StringDecoder.Decode("Pűɷͤ") Then
                        bdrlaundradio.Checked = True
                    Else
                        bdrlaoderradio.Checked = True
                    End If

                    If bt("GRUPPEUND") = StringDecoder.Decode("Pűɷͤ") Then
                        bdrlgundradio.Checked = True
                    Else
                        bdrlgoderradio.Checked = True
                    End If


                    ' Ticks are cleared again for each row before the stored ID lists are applied,
                    ' so selections from an earlier profile or row do not carry over.
                    For Each bs1 In bdrlagrid.Rows
                        bs1.Cells(1).Value = False
                    Next

                    For Each bs2 In ArticleGroupGrid.Rows
                        bs2.Cells(1).Value = False
                    Next

                    ' bz walks h1 one character at a time, and h2 collects the characters of the
                    ' current ID until the decoded delimiter is reached.
                    bz = 0
                    h1 = bt("ARTIKELLISTE")
                    h2 = ""

                    Do While bz < h1.Length
                        ' At a delimiter, the collected text is converted with CLng and compared
                        ' with column 0 of each article row, and every match is ticked. Example:
                        ' with <d> standing for the decoded delimiter, "12<d>7<d>" ticks the rows
                        ' whose IDs are 12 and 7.
                        If h1.Substring(bz, 1) = StringDecoder.Decode("""") Then
                            For Each bs3 In bdrlagrid.Rows
                                If CLng(bs3.Cells(0).Value) = CLng(h2) Then
                                    bs3.Cells(1).Value = True
                                End If
                            Next
                            ' Empty the buffer so the next ID starts fresh after the delimiter.
                            h2 = ""
                        Else
                            h2 = h2 + h1.Substring(bz, 1)
                        End If
                        ' Characters after the last delimiter are never matched, because the loop
                        ' ends without checking what remains in h2.
                        bz = bz + 1
                    Loop

                    ' The group list is parsed the same way but applied to ArticleGroupGrid, using
                    ' the same bz, h1 and h2 variables, which are reset here.
                    bz = 0
                    h1 = bt("GRUPPENLISTE")
                    h2 = ""

                    Do While bz < h1.Length
                        If h1.Substring(bz, 1) = StringDecoder.Decode("""") Then
                            For Each bs3 In ArticleGroupGrid.Rows
                                If CLng(bs3.Cells(0).Value) = CLng(h2) Then
                                    bs3.Cells(1).Value = True
                                End If
                            Next
                            h2 = ""
                        Else
                            h2 = h2 + h1.Substring(bz, 1)
                        End If
                        bz = bz + 1
                    Loop

                End While
                ' The reader is closed before the connection that it reads from.
                bt.Close()
                bdrl2.Close()
            Catch exception As Exception
                ' Failures while connecting, querying, reading columns or converting IDs all land
                ' here. Controls set before the failure keep their new values, so the form can
                ' show a partly loaded profile.
                FormDataLoader.ReportError(exception)
            End Try
        End If
    End Sub

End Class
