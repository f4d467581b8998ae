Partial Module FormDataLoader
    Public Sub FillContractGrid(ByVal jahr As Long)
        Try
            Dim cn As New SqlClient.SqlConnection
            Dim csb As New SqlClient.SqlConnectionStringBuilder
            Dim cmd As SqlClient.SqlCommand
            Dim restsumme As Decimal = Decimal.Zero
            Dim aktiePFLASTschicht As Boolean = False
            Dim gefunden As Boolean = False
            Dim SQLstring As String = ""
            Dim monat As String = ""
            Dim lvertragsnummer As Long = 0
            Dim monderung As Decimal = Decimal.Zero
            Dim monderungminus As Decimal = Decimal.Zero
            Dim gesamtmonderung As Decimal = Decimal.Zero
            Dim kalkgesrest As Decimal = Decimal.Zero
            Dim isnull As Boolean = False
            Dim Vertragscount As Long = 0
            Dim datenreader As SqlClient.SqlDataReader
            Dim vertragsnummerString As String
            Dim kalkgesrestString As String
            Dim portoals As Image
            Dim monderungprint As Image
            Dim pflastprint As Image
            Dim ruecklastprint As Image
            Dim vertragsnummerStringVKEND As String
            Dim gesfreu As String
            csb.DataSource = My.Forms.ContractForm.ServerName
            csb.InitialCatalog = My.Forms.ContractForm.DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = My.Forms.ContractForm.UserName
            csb.Password = My.Forms.ContractForm.Password
            cn.ConnectionString = csb.ConnectionString
            cn.Open()
            vertragsnummerStringVKEND = ""
            gesfreu = ""
            ' The grid is emptied first, so each call rebuilds it from scratch for the given year;
            ' the single connection opened above serves every query in the month loop.
            My.Forms.ContractForm.vertragsrggrid.Rows.Clear()

            ' Runs one lookup per month of the year. Each month whose query returns a non-DBNull
            ' value can add rows, so one call may add rows from up to twelve separate reads.
            For u As Integer = 1 To 12

                SQLstring = ""


                ' Months 1 to 9 get an extra decoded prefix before the month number; months 10 to
                ' 12 use the number as it is.
                If u < 10 Then
                    SQLstring = SQLstring & StringDecoder.Decode("1")
                End If

                ' The month number, a dot and the year are appended to the command text. For
                ' example, u = 11 appends "11." followed by jahr.
                SQLstring = SQLstring & u & "." & CStr(jahr)

                cmd = New SqlClient.SqlCommand(SQLstring, cn)

                If Not IsDBNull(cmd.ExecuteScalar) Then

                    ' The next command text is built from the scalar result of the month query, so
                    ' each month chains two lookups before any row is read.
                    cmd = New SqlClient.SqlCommand("" & cmd.ExecuteScalar, cn)
                    gefunden = False


                    ' Scans column 0 of the rows already added for a value equal to this command's
                    ' scalar. A match means an earlier month already added it, and it is skipped.
                    ' The scalar query is re-executed once per existing row.
                    For Each kzeile As DataGridViewRow In My.Forms.ContractForm.vertragsrggrid.Rows

                        If CLng(kzeile.Cells(0).Value) = cmd.ExecuteScalar Then

                            gefunden = True
                        End If
                    Next

                    If gefunden = False Then

                        ' Only reached for a value not yet in the grid; the reader command is
                        ' again built from that scalar.
                        cmd = New SqlClient.SqlCommand("" & cmd.ExecuteScalar & "", cn)

                        datenreader = cmd.ExecuteReader


                        While datenreader.Read = True

                            ' A DBNull "Port" value decides both the postage icon and whether the
                            ' deduction below is 0 or the rounded Port amount.
                            If IsDBNull(datenreader("Port")) Then
                                isnull = True
                            Else
                                isnull = False
                            End If

                            If isnull Then

                                portoals = App.Resources.Resources2.NULL

                            Else

                                portoals = App.Resources.Resources2.tick

                            End If

                            ' The balance comes from CalculateBalance for the row's id column and
                            ' is rounded to two places. The other two amounts are rounded the same
                            ' way, so the remainder below is computed from rounded values.
                            monderung = Math.Round(CalculateBalance(CLng(datenreader(StringDecoder.Decode("kť")))), 2)
                            monderungminus = If(isnull, 0, Math.Round(datenreader("Port"), 2))
                            gesamtmonderung = Math.Round(datenreader(""), 2)
                            ' The remainder is the balance minus both deductions. With balance
                            ' 120.00, Port 20.00 and 100.00 it is 0, which gives the money icon.
                            ' With Port null and 50.00 it is 70.00, which gives the NULL icon.
                            ' With Port 20.00 and 50.00 it is 50.00, which gives moneyhalf.
                            kalkgesrest = monderung - monderungminus - gesamtmonderung


                            ' A negative remainder is clamped to 0, so the grid never shows an
                            ' amount below zero.
                            If kalkgesrest <= 0 Then
                                monderungprint = App.Resources.Resources2.money
                                kalkgesrest = 0
                            ElseIf monderungminus = Decimal.Zero Then
                                monderungprint = App.Resources.Resources2.NULL

                            Else
                                monderungprint = App.Resources.Resources2.moneyhalf
                            End If

                            If datenreader("pflast") = StringDecoder.Decode("Pűɷͤ") Then
                                pflastprint = App.Resources.Resources2.cross

                            Else
                                pflastprint = App.Resources.Resources2.NULL

                            End If

                            If datenreader("pflast") = StringDecoder.Decode("Pűɷͤ") Then
                                ruecklastprint = App.Resources.Resources2.ruecklastschrift

                            Else
                                ruecklastprint = App.Resources.Resources2.NULL

                            End If

                            ' The fakturaClear column chooses between two decoded markers, which
                            ' go into column 5 of the row.
                            If datenreader("fakturaClear") = StringDecoder.Decode("Pűɷͤ") Then
                                vertragsnummerStringVKEND = StringDecoder.Decode("NŒ")
                            Else
                                vertragsnummerStringVKEND = StringDecoder.Decode("Pņ")
                            End If

                            vertragsnummerString = datenreader("vertragsnr")

                            ' Left-pads the contract number with the decoded prefix until it is at
                            ' least five characters long. For example, "42" gains three prefixes,
                            ' while "123456" is left unchanged.
                            While vertragsnummerString.Length < 5
                                vertragsnummerString = StringDecoder.Decode("1") + vertragsnummerString
                            End While

                            kalkgesrestString = datenreader(StringDecoder.Decode("hūɭͣѵ"))

                            ' A one-character value gets exactly one prefix; longer values are
                            ' used unchanged.
                            If kalkgesrestString.Length = 1 Then
                                kalkgesrestString = StringDecoder.Decode("1") + kalkgesrestString

                            End If
                            ' The display number joins three parts in a fixed order: the decoded
                            ' column's value, then the padded value from above, then the padded
                            ' contract number.
                            vertragsnummerString = datenreader(StringDecoder.Decode("nŢɪͳ")).ToString & kalkgesrestString & vertragsnummerString

                            ' This flag goes into column 13 and later decides the font of column
                            ' 12.
                            If datenreader("pflast") = StringDecoder.Decode("Pűɷͤ") Then
                                aktiePFLASTschicht = True
                            Else
                                aktiePFLASTschicht = False
                            End If

                            ' A zero rgfreunachklaerg leaves column 12 empty. Any other value is
                            ' formatted by FormatFixedLengthCode with (2, 2), and a decoded suffix
                            ' is appended.
                            If datenreader("rgfreunachklaerg") = 0 Then
                                gesfreu = ""

                            Else
                                gesfreu = FormatFixedLengthCode(datenreader("rgfreunachklaerg"), 2, 2) + StringDecoder.Decode("$")

                            End If

                            lvertragsnummer = CLng(datenreader("vertragsnr"))

                            Dim vertragstag As Date = Date.Now
                            Dim vertragsdatumdate As Date = vertragstag.Date
                            Dim vertragsdatumholdate As Date = datenreader("aufstellungsdatum")
                            ' Both sides use .Date, so the difference counts whole calendar days
                            ' between today and the set-up date, whatever the time of day.
                            Dim tagedifferenz As TimeSpan = vertragsdatumdate.Subtract(vertragsdatumholdate.Date)

                            monat = CInt(tagedifferenz.TotalDays)

                            If monat.Length = 1 Then
                                monat = StringDecoder.Decode("1") + monat
                            End If

                            ' Column order matters to the code after the loop. Column 0 holds the
                            ' id, columns 1 to 4 the icons, 5 the marker, 6 the composite number,
                            ' 7 the set-up date, 8 to 11 the four amounts as Double, 12 the
                            ' gesfreu text and 13 the flag.
                            My.Forms.ContractForm.vertragsrggrid.Rows.Add(datenreader(StringDecoder.Decode("kť")).ToString, portoals, monderungprint, pflastprint, ruecklastprint, vertragsnummerStringVKEND, vertragsnummerString, CDate(datenreader("Aufstellungsdatum")), CDbl(monderung), CDbl(monderungminus), CDbl(gesamtmonderung), CDbl(kalkgesrest), gesfreu, aktiePFLASTschicht)

                        End While

                        ' The reader must be closed before the next month's commands run on the
                        ' same connection, because a SqlConnection allows only one open reader at
                        ' a time without multiple active result sets.
                        datenreader.Close()


                    End If

                End If
            Next
            cn.Close()

            ' After all months are loaded, column 12 is struck out on every row whose column 13
            ' flag is False and shown regular where it is True.
            For Each kzeile As DataGridViewRow In My.Forms.ContractForm.vertragsrggrid.Rows

                If kzeile.Cells(13).Value Then

                    kzeile.Cells(12).Style.Font = New Font("", 8, FontStyle.Regular)
                Else
                    kzeile.Cells(12).Style.Font = New Font("", 8, FontStyle.Strikeout)
                End If
            Next

        Catch ex As Exception
            ' Any exception ends the fill. Rows added before the failure stay in the grid, and the
            ' error goes to ReportError.
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True unless the scalar count query returns 0. If an exception occurs, the result is
    ''' never assigned, so the function returns the Boolean default, False.
    ''' </summary>
    Public Function ContractExists(ByVal vertragsnummer As Long) As Boolean

        Try
            Dim cn As New SqlClient.SqlConnection
            Dim csb As New SqlClient.SqlConnectionStringBuilder
            Dim cmd As SqlClient.SqlCommand

            Dim escpattstm As Boolean = False
            Dim lesfunkt As Boolean = False
            Dim kdnnr As String = ""

            csb.DataSource = My.Forms.ContractForm.ServerName
            csb.InitialCatalog = My.Forms.ContractForm.DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = My.Forms.ContractForm.UserName
            csb.Password = My.Forms.ContractForm.Password

            cn.ConnectionString = csb.ConnectionString
            cn.Open()

            cmd = New SqlClient.SqlCommand("" & vertragsnummer, cn)

            If cmd.ExecuteScalar = 0 Then

                ContractExists = False


            Else

                ContractExists = True
            End If

            ' Closes the connection only when it is still open; an already closed connection is
            ' left alone.
            If cn.State = ConnectionState.Closed Then
            Else
                cn.Close()
            End If

        Catch ex As Exception
            ReportError(ex)
        End Try


    End Function


#Region "Reiter Nummerierung"


    ''' <summary>
    ''' Enables the same eight database-configuration buttons that DisableDbButtons turns off, so
    ''' the two calls toggle the set as a whole.
    ''' </summary>
    Public Sub EnableDbButtons()
        My.Forms.ContractForm.dbkallepruefenbutton.Enabled = True

        My.Forms.ContractForm.dbkstandardkonfbutton.Enabled = True
        My.Forms.ContractForm.dbkentfernenbutton.Enabled = True
        My.Forms.ContractForm.dbkloeschenbutton.Enabled = True


        My.Forms.ContractForm.dbkneubutton.Enabled = True
        My.Forms.ContractForm.dbktestbutton.Enabled = True
        My.Forms.ContractForm.dbkanlegenbutton.Enabled = True
        My.Forms.ContractForm.dbkspeichernbutton.Enabled = True



    End Sub

    ''' <summary>
    ''' Mirror of EnableDbButtons; keep both lists in step when adding or removing a button.
    ''' </summary>
    Public Sub DisableDbButtons()
        My.Forms.ContractForm.dbkallepruefenbutton.Enabled = False

        My.Forms.ContractForm.dbkstandardkonfbutton.Enabled = False
        My.Forms.ContractForm.dbkentfernenbutton.Enabled = False
        My.Forms.ContractForm.dbkloeschenbutton.Enabled = False


        My.Forms.ContractForm.dbkneubutton.Enabled = False
        My.Forms.ContractForm.dbktestbutton.Enabled = False
        My.Forms.ContractForm.dbkanlegenbutton.Enabled = False
        My.Forms.ContractForm.dbkspeichernbutton.Enabled = False

    End Sub
#End Region

    ''' <summary>
    ''' Checks only the configuration rows belonging to this machine, and only when auswahl is
    ''' empty. It returns True if at least one such row connects and reports the supported schema
    ''' version; any other auswahl returns False without touching the grid.
    ''' </summary>
    Public Function ValidateDatabaseConfigs(ByVal auswahl As String) As Boolean
        Dim cmd As SqlClient.SqlCommand
        Dim datenbank As String
        Dim passwort As String
        Dim server As String
        Dim benutzer As String
        Dim ok As Boolean = False
        Dim zeilenanzahl As Long = My.Forms.ContractForm.dbkonfiggrid.Rows.Count
        Dim zaehler As Long = 0
        Dim meldung As String = ""
        Dim fehler As Boolean
        Dim cn As New SqlClient.SqlConnection
        Dim csb As New SqlClient.SqlConnectionStringBuilder
        Dim rechnername As String

        Try
            ' The machine identifier comes from the registry. If the key or value is missing, the
            ' ToString call throws, and the outer Catch makes the result False.
            rechnername = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.hivepath).GetValue(ContractForm.xinstanz).ToString()

            If auswahl = "" Then

                For Each zeile As DataGridViewRow In My.Forms.ContractForm.dbkonfiggrid.Rows

                    If zeile.Cells(2).Value.ToString() = rechnername Then
                        ' A question icon is set and DoEvents lets the grid repaint, so the user
                        ' sees which row is being tested while the connection attempt blocks.
                        zeile.Cells(1).Value = App.Resources.Resources2.question
                        Application.DoEvents()
                        fehler = False
                        meldung = StringDecoder.Decode("Lŉȯ")
                        server = zeile.Cells(4).Value.ToString()

                        ' An empty server in column 4 or database in column 5 marks the row as
                        ' failed without any registry or database access.
                        If server = "" Then
                            fehler = True
                            meldung = ""
                        ElseIf zeile.Cells(5).Value.ToString() = "" Then
                            fehler = True
                            meldung = ""
                        Else
                            datenbank = zeile.Cells(5).Value.ToString()
                            Try
                                ' The user and password are read from a per-row registry key named
                                ' by the root plus column 2, and the password is passed through
                                ' MapAndReverse(…, False) before use. The nested Try blocks keep a
                                ' failure at each stage confined to this row.
                                benutzer = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.xuserroot & zeile.Cells(2).Value.ToString()).GetValue(ContractForm.xuser).ToString()
                                Try
                                    passwort = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.xuserroot & zeile.Cells(2).Value.ToString()).GetValue(ContractForm.xpasswort).ToString()
                                    passwort = MapAndReverse(passwort, False)
                                    Try
                                        csb.DataSource = server
                                        csb.InitialCatalog = datenbank
                                        csb.IntegratedSecurity = False
                                        csb.UserID = benutzer
                                        csb.Password = passwort
                                        cn.ConnectionString = csb.ConnectionString
                                        cn.Open()
                                        cmd = New SqlClient.SqlCommand("Select max(buchversion) from dbversion", cn)
                                        ' Column 6 receives the highest buchversion in dbversion.
                                        ' The row passes only if it equals
                                        ' My.Settings.supporteddbversion when both are converted
                                        ' to Integer.
                                        zeile.Cells(6).Value = cmd.ExecuteScalar().ToString()
                                        cn.Close()

                                        If CInt(zeile.Cells(6).Value) = CInt(My.Settings.supporteddbversion) Then
                                            ' ok is never reset, so once any row passes, later
                                            ' failing rows do not change the return value.
                                            ok = True
                                        Else
                                            fehler = True
                                            meldung = "" & My.Settings.supporteddbversion.ToString() & StringDecoder.Decode("/")
                                        End If
                                    Catch exVerbindung As Exception
                                        fehler = True
                                        meldung = ""
                                    End Try
                                Catch exPasswort As Exception
                                    fehler = True
                                    meldung = ""
                                End Try
                            Catch exBenutzer As Exception
                                fehler = True
                                meldung = ""
                            End Try
                        End If

                        If fehler Then
                            ' Column 1 gets a cross or a tick, and column 7 gets the message from
                            ' whichever stage set it.
                            zeile.Cells(1).Value = App.Resources.Resources2.cross
                        Else
                            zeile.Cells(1).Value = App.Resources.Resources2.tick
                        End If
                        zeile.Cells(7).Value = meldung
                    End If
                Next

                If ok Then
                    ' KryptonButton99 is enabled only when at least one row passed.
                    My.Forms.ContractForm.KryptonButton99.Enabled = True
                Else
                    My.Forms.ContractForm.KryptonButton99.Enabled = False
                End If
            Else
            End If

            ' Closes the connection if a row left it open.
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If

        Catch ex As Exception
            ok = False
        End Try

        Return ok
    End Function

End Module
