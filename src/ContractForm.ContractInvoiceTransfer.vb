' Transfers the record identified by RecordId. After a count check, it reads one header row. Then,
' for each row of a second query, it writes a new record, fetches its new key and links it. Rows
' with a non-null reference also get detail lines, whose amounts are scaled by a rate read once up
' front. Three connections run side by side because a reader stays open on cn1 while cn2 takes
' writes and its own reader, and cn3 takes the detail writes. Auto refresh and readiness are off
' for the whole run and are restored afterwards, together with the ribbon counts and invoice
' forms.
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read once into idm when the transfer starts, and every query filtered by the record uses
    ''' that copy; if nothing sets it, it stays 0.
    ''' </summary>
    Public RecordId As Long

    Private Sub TransferRecords(sender As System.Object, e As System.EventArgs) Handles KryptonButton64.Click
        FormDataLoader.ResetSearchBox()
        Dim x As Boolean

        ' Only a Yes answer continues. Any other answer leaves the data and flags untouched,
        ' although the search box has already been reset.
        x = KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes
        If x = True Then

            ' Both flags stay off until the end. They are set back after the Try block, so they
            ' are restored even when an error was reported.
            AutoRefresh = False
            IsReady = False

            Try
                Dim cn1 As SqlConnection = New SqlConnection()
                Dim cn2 As SqlConnection = New SqlConnection()
                Dim cn3 As SqlConnection = New SqlConnection()

                ' All three connections share one SQL-authentication connection string built from
                ' the form's server, database, user and password values.
                Dim cnstr As SqlConnectionStringBuilder = New SqlConnectionStringBuilder()
                Dim noa As String = StringDecoder.Decode("")
                cnstr.DataSource = ServerName : cnstr.InitialCatalog = DatabaseName
                cnstr.IntegratedSecurity = False : cnstr.UserID = UserName : cnstr.Password = Password
                ' A connection with an open data reader cannot run another command unless multiple
                ' active result sets are enabled. Here cn1 holds reader1, cn2 holds reader2, and
                ' cn3 runs the detail writes.
                cn1.ConnectionString = cnstr.ConnectionString : cn1.Open()
                cn2.ConnectionString = cnstr.ConnectionString : cn2.Open()
                cn3.ConnectionString = cnstr.ConnectionString : cn3.Open()

                Dim dipost1 As String = StringDecoder.Decode("") : Dim dipost2 As String = StringDecoder.Decode("") : Dim noac4 As String = StringDecoder.Decode("") : Dim noac1 As String = StringDecoder.Decode("")
                Dim noac2 As String = StringDecoder.Decode("") : Dim noac3 As String = StringDecoder.Decode("") : Dim noac7 As String = StringDecoder.Decode("") : Dim netx As String = StringDecoder.Decode("")
                Dim nety As String = StringDecoder.Decode("") : Dim idm As Long = RecordId

                Dim geney As SqlCommand = New SqlCommand(StringDecoder.Decode("") & idm & StringDecoder.Decode(""), cn1)
                ' A scalar below 2 stops the transfer with a message and writes nothing, though
                ' the connections are still closed and the forms refreshed.
                x = geney.ExecuteScalar < 2
                If x Then
                    KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
                Else
                    geney = New SqlCommand(StringDecoder.Decode(""), cn1)
                    ' Used as a percentage further down: dividing by 1 + r11d / 100 turns 20 into
                    ' a divisor of 1.2.
                    Dim r11d As Decimal = geney.ExecuteScalar

                    geney = New SqlCommand(StringDecoder.Decode(""), cn1)
                    ' Fetched once and embedded in every detail command.
                    Dim s15n As Integer = geney.ExecuteScalar

                    Dim reader1 As SqlDataReader : Dim reader2 As SqlDataReader

                    Dim yc06 As Date : Dim yc07 As Integer : Dim yc08 As Integer : Dim yc09 As Integer
                    Dim yc13 As Date : Dim yc14 As Date : Dim yc15 As Date : Dim yc16 As Date
                    Dim noac8 As Decimal : Dim noac9 As Integer

                    geney = New SqlCommand(StringDecoder.Decode("") & idm, cn1)
                    reader1 = geney.ExecuteReader()

                    ' Each row overwrites the locals, so if several rows come back only the last
                    ' one's values are used. With no rows, the strings keep their initial values
                    ' and the dates and numbers keep their type defaults.
                    While reader1.Read()
                        yc06 = reader1(StringDecoder.Decode(""))
                        yc07 = reader1(StringDecoder.Decode(""))
                        yc08 = reader1(StringDecoder.Decode("nŢɪͳ"))
                        yc09 = reader1(StringDecoder.Decode("hūɭͣѵ"))
                        dipost1 = reader1(StringDecoder.Decode(""))
                        dipost2 = reader1(StringDecoder.Decode(""))
                        noac1 = reader1(StringDecoder.Decode(""))
                        noac2 = reader1(StringDecoder.Decode("aŮɻ"))
                        noac3 = reader1(StringDecoder.Decode("fŢɬͪ"))
                        noac4 = reader1(StringDecoder.Decode(""))
                        yc13 = reader1(StringDecoder.Decode(""))
                        yc14 = reader1(StringDecoder.Decode(""))
                        yc15 = reader1(StringDecoder.Decode(""))
                        yc16 = reader1(StringDecoder.Decode(""))
                        noac7 = reader1(StringDecoder.Decode(""))
                        noac8 = reader1(StringDecoder.Decode(""))
                        noac9 = reader1(StringDecoder.Decode(""))
                        netx = reader1(StringDecoder.Decode(""))
                        nety = reader1(StringDecoder.Decode(""))
                    End While
                    reader1.Close()

                    ' This second query over the same record drives the writes: one new record per
                    ' row, built from the header values read above.
                    geney = New SqlCommand(StringDecoder.Decode("") & idm, cn1)
                    reader1 = geney.ExecuteReader()

                    While reader1.Read()
                        noa = StringDecoder.Decode("")
                        ' Each date contributes only the first ten characters of its default
                        ' string form, which follows the current culture's date format.
                        noa = noa & StringDecoder.Decode("&") & yc06.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ")
                        noa = noa & yc07.ToString & StringDecoder.Decode("-")
                        noa = noa & yc08.ToString & StringDecoder.Decode("-")
                        noa = noa & yc09.ToString & StringDecoder.Decode("/Ĳȭ")
                        noa = noa & StringDecoder.Decode("&") & dipost1.ToString & StringDecoder.Decode("%ĭ")
                        noa = noa & StringDecoder.Decode("&") & dipost2.ToString & StringDecoder.Decode("%ĭ")
                        noa = noa & StringDecoder.Decode("&") & noac1.ToString & StringDecoder.Decode("%ĭ")
                        noa = noa & StringDecoder.Decode("&") & noac2.ToString & StringDecoder.Decode("%ĭ")
                        noa = noa & StringDecoder.Decode("&") & noac3.ToString & StringDecoder.Decode("%ĭ")
                        noa = noa & StringDecoder.Decode("&") & noac4.ToString & StringDecoder.Decode("%ĭ")
                        noa = noa & StringDecoder.Decode("&") & yc13.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ")
                        noa = noa & StringDecoder.Decode("&") & yc14.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ")
                        noa = noa & StringDecoder.Decode("&") & yc15.ToString.Substring(0, 10) & StringDecoder.Decode("%ĭ")
                        noa = noa & StringDecoder.Decode("&") & yc16.ToString.Substring(0, 10) & StringDecoder.Decode("")
                        noa = noa & StringDecoder.Decode("&") & noac7.ToString & StringDecoder.Decode("%ĭ")
                        noa = noa & FormDataLoader.ReplaceDashesWithSlash(noac8.ToString) & StringDecoder.Decode("-")
                        noa = noa & noac9.ToString & StringDecoder.Decode("")
                        noa = noa & StringDecoder.Decode("&") & netx.ToString & StringDecoder.Decode("") & nety & StringDecoder.Decode("%Ĩ")
                        geney = New SqlCommand(noa, cn2)
                        ' noa is reused to hold the affected-row count and is rebuilt from scratch
                        ' before it is next used as command text.
                        noa = geney.ExecuteNonQuery

                        geney = New SqlCommand(StringDecoder.Decode(""), cn2)
                        ' Read on cn2 right after the write on that connection. idm2 keys both the
                        ' link command and every detail command for this row.
                        Dim idm2 As Long = geney.ExecuteScalar

                        geney = New SqlCommand(StringDecoder.Decode("") & idm2 & StringDecoder.Decode("") & reader1(StringDecoder.Decode("kť")).ToString, cn2)
                        noa = geney.ExecuteNonQuery

                        ' Detail lines are written only when this column of the current row holds
                        ' a value.
                        x = Not IsDBNull(reader1(StringDecoder.Decode("")))
                        If x Then
                            geney = New SqlCommand(StringDecoder.Decode("") & CStr(reader1(StringDecoder.Decode(""))), cn2)
                            reader2 = geney.ExecuteReader()
                            While reader2.Read()
                                ' Rows where this column is not above zero produce no command at
                                ' all.
                                x = reader2(StringDecoder.Decode("")) > 0
                                If x Then
                                    Dim ng1 As Integer
                                    ' ng1 is the multiplier: 1 when this column equals 4,
                                    ' otherwise the number of the twelve compared columns equal to
                                    ' the fixed string, from 0 to 12. A count of 0 still produces
                                    ' a command, with a zero amount.
                                    x = reader2(StringDecoder.Decode("")) = 4
                                    If x Then
                                        ng1 = 1
                                    Else
                                        ng1 = 0
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                        x = reader2(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") : If x Then ng1 = ng1 + 1
                                    End If

                                    noa = StringDecoder.Decode("") : noa = noa & CStr(reader1(StringDecoder.Decode(""))) & StringDecoder.Decode("-") & s15n & StringDecoder.Decode("")
                                    noa = noa & StringDecoder.Decode("")
                                    ' The amount is ng1 times the row value with the rate taken
                                    ' back out. For example, ng1 3, value 120 and r11d 20 give 3 ×
                                    ' 120 / 1.2 = 300.
                                    noa = noa & FormDataLoader.ReplaceDashesWithSlash((ng1 * reader2(StringDecoder.Decode(""))) / ((1 + (r11d) / 100))) & StringDecoder.Decode("-") & FormDataLoader.ReplaceDashesWithSlash(r11d) & StringDecoder.Decode("") & idm2 & StringDecoder.Decode("(")
                                    ' Runs on cn3 because cn2 still has reader2 open.
                                    Dim penna As SqlCommand = New SqlCommand(noa, cn3)
                                    noa = penna.ExecuteNonQuery
                                End If
                            End While
                            ' reader2 must close before the next reader1 row, since the next pass
                            ' runs commands on cn2 again.
                            reader2.Close()
                        End If
                    End While
                    reader1.Close()

                    ' Once reader1 is closed, cn1 is free again. These two final commands act on
                    ' the original record after all rows are written.
                    geney = New SqlCommand(StringDecoder.Decode("") & idm, cn1)
                    noa = geney.ExecuteNonQuery

                    geney = New SqlCommand(StringDecoder.Decode("") & idm, cn1)
                    noa = geney.ExecuteNonQuery
                End If

                ' Closed in reverse order of opening. This line is reached only when no exception
                ' was thrown.
                cn3.Close() : cn2.Close() : cn1.Close()
            Catch ex As Exception
                ' Any failure is reported and the remaining steps are skipped. Writes already
                ' executed stay in place.
                FormDataLoader.ReportError(ex)
            End Try

            ' Runs whether the transfer completed, was stopped by the count check, or failed.
            FormDataLoader.RefreshRibbonCounts()
            FormDataLoader.InitializeInvoiceForms()

            AutoRefresh = True
            IsReady = True
        End If
    End Sub

End Class
