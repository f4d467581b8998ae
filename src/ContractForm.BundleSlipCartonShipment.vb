' Processes each selected row of versandbundzettelgrid: a query built from the row's first cell is
' read on one connection, and each returned record is turned into a command run on a second
' connection. After the records, an update built from the row's third and first cells runs and a
' log entry is written. A setup value read first decides how wsend and bsend are filled. Counters
' i and i1 drive the summary boxes, and the dispatch grids and ribbon counts are reloaded at the
' end.
Option Strict Off
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    Private Sub SendShipmentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton52.Click

        ' The search box is reset before any rows are processed.
        Call FormDataLoader.ResetSearchBox()
        Try


            ' wspace counts handled grid rows and drives the progress bar value.
            Dim wspace As Long
            Dim wcon, wcon1 As New SqlConnection
            Dim wcom, wcom1 As SqlCommand
            Dim wbuild As New SqlConnectionStringBuilder
            Dim i1, i As Integer
            Dim wcomm1, wrechnr, wlsnr As String
            Dim wsend, bsend As String
            Dim wsstaff As Long
            Dim wbestellnr, wdatum, wlsdatum, wlieferar, wclmon As String
            Dim wtransf As Boolean
            Dim wreader As SqlDataReader

            wspace = 0

            'verbindungsstring
            wbuild.DataSource = ServerName
            wbuild.InitialCatalog = DatabaseName
            wbuild.IntegratedSecurity = False
            wbuild.UserID = UserName
            wbuild.Password = Password

            'verbindung aufbauen
            wcon.ConnectionString = wbuild.ConnectionString
            wcon.Open()

            ' A second connection is needed because wcon keeps an open SqlDataReader while each
            ' record's command runs.
            wcon1.ConnectionString = wbuild.ConnectionString
            wcon1.Open()

            wcomm1 = "select textinhalt from setup1 where feldname ='lsskartons'"
            wcom = New SqlCommand(wcomm1, wcon)
            ' Under Option Strict Off the scalar is converted to Long implicitly; text that is not
            ' a number raises an exception, which goes to the Catch.
            wsstaff = wcom.ExecuteScalar

            i = 0
            i1 = 0
            wsend = "FAG"
            bsend = "L"
            bundzettelversandpb.Visible = True
            ' With Maximum equal to the selected row count, the bar reaches Maximum on the last
            ' row, because wspace rises by one per row.
            bundzettelversandpb.Maximum = versandbundzettelgrid.SelectedRows.Count

            For Each zeile As DataGridViewRow In versandbundzettelgrid.SelectedRows

                wspace = wspace + 1
                bundzettelversandpb.Value = wspace
                ' DoEvents lets the bar repaint between rows.
                Application.DoEvents()

                wcomm1 = ""
                wcomm1 += ""
                wcomm1 += ""
                wcomm1 += zeile.Cells(0).Value.ToString
                wcom = New SqlCommand(wcomm1, wcon)
                wreader = wcom.ExecuteReader
                Do While wreader.Read

                    wtransf = True

                    ' This is set again for every record because the kundennummer branch can clear
                    ' wsend and bsend. With wsstaff 1, wsend becomes "L" and bsend "FAG". Any
                    ' other value keeps whatever the previous record or the pre-loop defaults
                    ' left.
                    Select Case wsstaff
                        Case 0
                            wsend = "FAG"
                            bsend = "L"
                        Case 1
                            wsend = "L"
                            bsend = "FAG"
                    End Select

                    wclmon = ""

                    ' vorgangtyp decides the invoice and delivery fields; for "L" and "V" the
                    ' invoice and delivery numbers are joined with "!".
                    Select Case wreader("vorgangtyp").ToString
                        Case "L", "V"
                            wlsnr = ""
                            wrechnr = wreader("rechnungsnummer") + "!" + wreader("lieferscheinnummer")
                        Case "@"
                            wlsnr = "" + wreader("lieferscheinnummer")
                            wrechnr = wreader("rechnungsnummer")
                        Case Else
                            wlsnr = wreader("lieferscheinnummer")
                            wrechnr = wreader("rechnungsnummer")
                    End Select

                    wbestellnr = wreader("kundenname")
                    wdatum = wreader("lieferdatum")
                    wlsdatum = wdatum + "!" + wreader("angebotsnummer")
                    wlieferar = ""
                    ' i counts records that are handed over; the branch for codes such as "E"
                    ' subtracts the count again.
                    i = i + 1

                    ' Each listed customer code maps to a fixed wlieferar value, and any code not
                    ' listed is passed through unchanged. Only the first case marks the record as
                    ' not transferred and sets wclmon to "FAG".
                    Select Case wreader("kundennummer")
                        Case "", "E"
                            wlieferar = ""
                            wtransf = False
                            wsend = ""
                            bsend = ""
                            wclmon = "FAG"
                            i = i - 1
                        Case "EH"
                            wlieferar = ""
                        Case "V."
                            wlieferar = ""
                        Case "Vo."
                            wlieferar = "Vo."
                        Case "Lo."
                            wlieferar = ""
                        Case "G"
                            wlieferar = ""
                        Case "Ah"
                            wlieferar = ""
                        Case "M"
                            wlieferar = ""
                        Case "FK"
                            wlieferar = ""
                        Case "Ak"
                            wlieferar = ""
                        Case "R."
                            wlieferar = "Une"
                        Case "C"
                            wlieferar = ""
                        Case Else
                            wlieferar = wreader("kundennummer")
                    End Select

                    ' Only a record that is not transferred and whose date fails IsValidCode is
                    ' counted in i1. Its bsend becomes "FAG" and wclmon is cleared.
                    If wtransf = False Then
                        If FormDataLoader.IsValidCode(wdatum) = False Then
                            i1 = i1 + 1
                            wclmon = ""
                            wsend = ""
                            bsend = "FAG"
                        End If
                    End If

                    ' The command text is built by direct concatenation of the record values, with
                    ' separators between the fields.
                    wcomm1 = ""
                    wcomm1 = wcomm1 & "&" & wlsnr & "%ĭ"
                    wcomm1 = wcomm1 & "&" & wrechnr & "%ĭ"
                    wcomm1 = wcomm1 & "&" & wbestellnr & "%ĭ"
                    wcomm1 = wcomm1 & "&" & wlsdatum & "%ĭ"
                    wcomm1 = wcomm1 & "&" & wlieferar & "$ĮȦ" & wclmon & "%ĭ"
                    If wtransf = True Then
                        wcomm1 = wcomm1 & ""
                    Else
                        wcomm1 = wcomm1 & ""
                    End If
                    wcomm1 += "&" + wdatum + "$ĮȦ" + wreader("anlage") + "$ĮȦ" + wsend + "$ĮȦ" + bsend + "%Ĩ"
                    wcom1 = New SqlCommand(wcomm1, wcon1)
                    wcomm1 = wcom1.ExecuteNonQuery

                Loop
                ' The reader must be closed before wcon runs the next command.
                wreader.Close()

                ' Substring(0, 2) throws if the third cell holds fewer than two characters. The
                ' Catch then stops all remaining rows.
                wcomm1 = "" + zeile.Cells(2).Value.ToString.Substring(0, 2) + ""
                wcomm1 = wcomm1 & "jŦȼ" & zeile.Cells(0).Value.ToString
                wcom = New SqlCommand(wcomm1, wcon)
                wcomm1 = wcom.ExecuteNonQuery

                ' One log entry is written per grid row, after that row's records.
                Call FormDataLoader.InsertLogEntry("" & zeile.Cells(0).Value.ToString & "")

            Next

            If i1 > 0 Then
                KryptonMessageBox.Show(i1 & "", "!", MessageBoxButtons.OK)
            End If

            ' The summary appears only when wsstaff is 0 or 1.
            If i > 0 Then
                Select Case wsstaff
                    Case 0
                        KryptonMessageBox.Show(i & "", "!", MessageBoxButtons.OK)
                    Case 1
                        KryptonMessageBox.Show(i & "", "!", MessageBoxButtons.OK)
                End Select
            End If

            ' The grids are reloaded so that rows just sent show their new state.
            Call FormDataLoader.LoadDispatchGrids()
            Call FormDataLoader.RefreshRibbonCounts()

            wcon1.Close()
            wcon.Close()
        Catch ex As Exception
            ' Each command runs with no enclosing transaction, so rows handled before a failure
            ' keep their changes.
            Call FormDataLoader.ReportError(ex)
        End Try
    End Sub

End Class
