' Event handlers for the form's breeding dispatch panel, all talking to the database through
' connections built from the form's ServerName, DatabaseName, UserName and Password with SQL
' login. Two handlers run one command for each selected row of a dispatch grid after a Yes
' confirmation, advance a progress bar and write a log entry per row. The third walks every row of
' the bundle grid, reads that row's records on one connection and writes one command per record on
' a second, then runs the per-row command. Each data handler reloads the dispatch grids
' afterwards, and any exception goes to FormDataLoader.ReportError.
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the panel and turns the ribbon back on through EnableRibbon.
    ''' </summary>
    Private Sub CloseBreedingPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup14.Click
        zuchtpanel.Visible = False
        EnableRibbon()
    End Sub

    Private Sub ShipSelectedBundles(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton35.Click
        ' The search box is reset before the connection is opened or the prompt is shown, so it is
        ' reset even if the user answers No.
        FormDataLoader.ResetSearchBox()
        Try
            Dim z As Long = 0

            Dim con2 As New SqlConnection
            Dim mysb2 As New SqlConnectionStringBuilder
            mysb2.DataSource = ServerName
            mysb2.InitialCatalog = DatabaseName
            mysb2.IntegratedSecurity = False
            mysb2.UserID = UserName
            mysb2.Password = Password
            con2.ConnectionString = mysb2.ConnectionString
            con2.Open()
            Dim anfrage As String
            If KryptonMessageBox.Show("Noch nicht versendete entnommene Bundzettel absenden?", "!", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Dim row As System.Windows.Forms.DataGridViewRow
                Dim cmd2 As SqlCommand
                bundzettelversandpb.Visible = True
                ' The bar's Maximum is the number of selected rows and z counts from 1, so with 3
                ' selected rows Value goes 1, 2, 3 and ends exactly at Maximum.
                bundzettelversandpb.Maximum = versandbundzettelgrid.SelectedRows.Count
                For Each row In versandbundzettelgrid.SelectedRows
                    z += 1
                    Me.bundzettelversandpb.Value = CInt(z)
                    ' Lets the form repaint the progress bar while the loop runs; it also handles
                    ' any other pending input.
                    Application.DoEvents()
                    ' Takes the first two characters of cell 2, so "AB123" gives "AB"; a value
                    ' shorter than two characters throws, the Catch reports it, and rows already
                    ' sent stay sent.
                    anfrage = "" & row.Cells(2).Value.ToString.Substring(0, 2) & ""
                    anfrage = anfrage & "jŦȼ" & row.Cells(0).Value.ToString
                    cmd2 = New SqlCommand(anfrage, con2)
                    anfrage = cmd2.ExecuteNonQuery()
                    ' One log entry per row, written only after that row's command has run.
                    FormDataLoader.InsertLogEntry("" & row.Cells(0).Value.ToString & " im Lager")
                Next

                ' Runs only when the user confirmed, after the whole loop, so the grid being
                ' looped over is not reloaded mid-loop.
                FormDataLoader.LoadDispatchGrids()
            End If
            con2.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as ShipSelectedBundles, but over the selected rows of versandeinzelgrid with
    ''' einzelversandpb as the progress bar.
    ''' </summary>
    Private Sub ShipSelectedSingles(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton36.Click
        FormDataLoader.ResetSearchBox()
        Try
            Dim con2 As New SqlConnection
            Dim mysb2 As New SqlConnectionStringBuilder
            Dim z As Long = 0

            mysb2.DataSource = ServerName
            mysb2.InitialCatalog = DatabaseName
            mysb2.IntegratedSecurity = False
            mysb2.UserID = UserName
            mysb2.Password = Password
            con2.ConnectionString = mysb2.ConnectionString
            con2.Open()
            If KryptonMessageBox.Show("Noch nicht versendete entnommene Tiere absenden?", "!", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                einzelversandpb.Visible = True
                Dim row As System.Windows.Forms.DataGridViewRow
                Dim cmd2 As SqlCommand
                Dim anfrage As String
                einzelversandpb.Maximum = versandeinzelgrid.SelectedRows.Count
                For Each row In versandeinzelgrid.SelectedRows
                    z += 1
                    Me.einzelversandpb.Value = CInt(z)
                    Application.DoEvents()
                    anfrage = "" & row.Cells(2).Value.ToString.Substring(0, 2) & ""
                    anfrage = anfrage & "jŦȼ" & row.Cells(0).Value.ToString

                    cmd2 = New SqlCommand(anfrage, con2)
                    anfrage = cmd2.ExecuteNonQuery()
                    FormDataLoader.InsertLogEntry("" & row.Cells(0).Value.ToString & " im Lager")
                Next
                FormDataLoader.LoadDispatchGrids()
            End If
            con2.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try

    End Sub

    Private Sub ProcessBundleNoteShipments(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton51.Click
        FormDataLoader.ResetSearchBox()
        ' Unlike the two handlers above, this one asks first and only opens connections after a
        ' Yes.
        If KryptonMessageBox.Show("Datensatz versenden! Tiere und Bundzettel!", "!", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Dim fehleranzahl As Integer
            Dim anfrage As String
            Try
                Dim z As Long = 0

                Dim con2 As New SqlConnection
                ' A second connection is needed because reader3 keeps con2 busy while each
                ' record's command runs; without MultipleActiveResultSets in the connection
                ' string, running it on con2 would throw InvalidOperationException.
                Dim con3 As New SqlConnection
                Dim mysb2 As New SqlConnectionStringBuilder
                mysb2.DataSource = ServerName
                mysb2.InitialCatalog = DatabaseName
                mysb2.IntegratedSecurity = False
                mysb2.UserID = UserName
                mysb2.Password = Password
                con2.ConnectionString = mysb2.ConnectionString
                con2.Open()
                con3.ConnectionString = mysb2.ConnectionString
                con3.Open()
                Dim s3 As New SqlCommand("", con2)
                Dim vonwo5 As Long
                ' vonwo5 is read once and decides, for every record, which of ent and lag gets the
                ' marker string.
                vonwo5 = s3.ExecuteScalar
                ' fehleranzahl counts the records that do not hit the first Case at 167; with 3
                ' records of which one hits it, it ends at 2.
                fehleranzahl = 0
                Dim xx As Integer = 0
                Dim ent As String = "Pűɷͤ"
                Dim lag As String = ""
                bundzettelversandpb.Visible = True
                bundzettelversandpb.Maximum = versandbundzettelgrid.Rows.Count


                ' Goes over all rows of the grid, not only the selected ones.
                For Each row As DataGridViewRow In versandbundzettelgrid.Rows
                    z += 1
                    Me.bundzettelversandpb.Value = CInt(z)
                    Application.DoEvents()

                    anfrage = ""
                    anfrage &= ""
                    anfrage &= ""
                    anfrage &= row.Cells(0).Value.ToString
                    Dim cmd2 As New SqlCommand(anfrage, con2)
                    Dim reader3 As SqlDataReader
                    reader3 = cmd2.ExecuteReader
                    While reader3.Read = True
                        Dim wa As Boolean = True
                        ' ent and lag are reset per record because an earlier record may have
                        ' overwritten them at 170 or 205; any vonwo5 other than 0 or 1 keeps the
                        ' previous record's values.
                        Select Case vonwo5
                            Case 0
                                ent = "Pűɷͤ"
                                lag = ""
                            Case 1
                                ent = ""
                                lag = "Pűɷͤ"
                        End Select
                        Dim zusatz As String = ""
                        Dim nach As String
                        Dim bis As String
                        ' The code column decides how nach and bis are built; for "L" or "V" bis
                        ' joins two columns with "!".
                        Select Case reader3("").ToString
                            Case "L", "V"
                                nach = ""
                                bis = reader3("") + "!" + reader3("jŢɯͤ")
                            Case "@"
                                nach = "" + reader3("jŢɯͤ")
                                bis = reader3("")
                            Case Else
                                nach = reader3("jŢɯͤ")

                                bis = reader3("")
                        End Select
                        Dim tty As String = reader3("") ' Tierart
                        Dim jty As String = reader3("sŮɻ")

                        Dim an As String = jty + "!" + reader3("lŰɵ") ' kompletter Tiername
                        Dim erg As String = ""
                        fehleranzahl += 1
                        ' Maps the record's code to erg; unlisted codes are copied through
                        ' unchanged by Case Else.
                        Select Case reader3("oũɻ")
                            Case "", "E"
                                erg = ""
                                wa = False
                                ent = ""
                                lag = ""
                                zusatz = "Pűɷͤ"
                                ' Undoes the increment at 165, so records in this case are not
                                ' counted in fehleranzahl.
                                fehleranzahl -= 1
                            Case "EŃ"
                                erg = ""
                            Case "@"
                                erg = ""
                            Case "Vőɀ"
                                erg = "Vőɀ"

                            Case "Lō"
                                erg = ""
                            Case "G"
                                erg = "" ' gerupft
                            Case "Aś"
                                erg = "" ' geschlachtet
                            Case "M"
                                erg = "" ' gemustert
                            Case "FŊ"
                                erg = ""
                            Case "Aŉ"
                                erg = "" ' abholung
                            Case "Rō"
                                erg = "Uŋɏ͇я"
                            Case "C"
                                erg = ""
                            Case Else
                                erg = reader3("oũɻ")
                        End Select

                        ' Only records from the first Case are checked; if IsValidCode rejects
                        ' jty, xx counts it, zusatz is cleared and lag gets the marker, so with
                        ' vonwo5 = 1 such a record ends with lag set and ent empty.
                        If wa = False Then ' nachsehen ob Kommentar stimmt
                            If FormDataLoader.IsValidCode(jty) = False Then
                                xx += 1
                                zusatz = ""
                                ent = ""
                                lag = "Pűɷͤ"
                            End If
                        End If
                        anfrage = ""
                        anfrage = anfrage & "&" & nach & "%ĭ"
                        anfrage = anfrage & "&" & bis & "%ĭ"
                        anfrage = anfrage & "&" & tty & "%ĭ"
                        anfrage = anfrage & "&" & an & "%ĭ"
                        anfrage = anfrage & "&" & erg & "$ĮȦ" & zusatz & "%ĭ"
                        ' wa picks which fragment is appended, so records from the first Case are
                        ' written differently from all others.
                        If wa = True Then
                            anfrage &= ""
                        Else
                            anfrage &= ""
                        End If
                        anfrage += "&" + jty + "$ĮȦ" + reader3("") + "$ĮȦ" + ent + "$ĮȦ" + lag + "%Ĩ"
                        Dim cmd3 As New SqlCommand(anfrage, con3)
                        ' Runs on con3 while reader3 is still open on con2.
                        anfrage = cmd3.ExecuteNonQuery()
                    End While

                    ' The reader must be closed before con2 runs the row's own command below.
                    reader3.Close()

                    ' Same two-character rule on cell 2 as in ShipSelectedBundles.
                    anfrage = "" & row.Cells(2).Value.ToString.Substring(0, 2) & ""
                    anfrage = anfrage & "jŦȼ" & row.Cells(0).Value.ToString

                    cmd2 = New SqlCommand(anfrage, con2)
                    anfrage = cmd2.ExecuteNonQuery()
                    FormDataLoader.InsertLogEntry("" & row.Cells(0).Value.ToString & "")
                Next

                ' xx is shown only when at least one record failed IsValidCode.
                If xx > 0 Then
                    KryptonMessageBox.Show(xx & "", "!", MessageBoxButtons.OK)
                End If
                If fehleranzahl > 0 Then
                    ' The message depends on vonwo5; any value other than 0 or 1 shows nothing.
                    Select Case vonwo5
                        Case 0
                            KryptonMessageBox.Show(fehleranzahl & "", "!", MessageBoxButtons.OK)
                        Case 1
                            KryptonMessageBox.Show(fehleranzahl & "", "!", MessageBoxButtons.OK)
                    End Select

                End If
                FormDataLoader.LoadDispatchGrids()
                ' Besides the grids, the ribbon counts are refreshed, since this handler changes
                ' more data than the two above.
                FormDataLoader.RefreshRibbonCounts()

                con3.Close()
                con2.Close()
            Catch ex As Exception
                ' An exception stops the loop at the current record; commands already run stay
                ' applied.
                FormDataLoader.ReportError(ex)
            End Try

        End If

    End Sub
End Class
