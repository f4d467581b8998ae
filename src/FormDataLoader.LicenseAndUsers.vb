Imports System.Data.SqlClient

Partial Module FormDataLoader
    ''' <summary>
    ''' Reads the single row of the licence table, decodes it with DecodeText and returns one
    ''' trimmed fixed-width field chosen by segmentIndex. Fields 1–4 and 6–8 are 50 characters wide
    ''' and start at 0, 50, 100, 150, 210, 260 and 310. Field 5 is 10 wide at 200 and field 9 is 25
    ''' wide at 360, so every field can be read only when the decoded text has at least 385
    ''' characters. An index outside 1–9 returns the whole decoded text, trimmed.
    ''' </summary>
    Public Function GetLicenseSegment(ByVal segmentIndex As Long) As String
        'Diese Function liefert die Einstellungen der Firma.
        Dim RV As Boolean = True
        ' get1 starts with the same value the failure path returns, so an error raised before the
        ' licence value is read still yields that value.
        Dim get1 As String = StringDecoder.Decode("")
        Try
            Dim conn As New SqlConnection
            Dim connstr As New SqlConnectionStringBuilder

            connstr.DataSource = My.Forms.ContractForm.ServerName
            connstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connstr.IntegratedSecurity = False
            connstr.UserID = My.Forms.ContractForm.UserName
            connstr.Password = My.Forms.ContractForm.Password
            conn.ConnectionString = connstr.ConnectionString
            conn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(*) FROM licence", conn)
            ' Zero rows and more than one row both count as no licence, and the fallback value is
            ' returned.
            If cmd.ExecuteScalar <> 1 Then
                RV = False
            End If

            If RV = True Then
                cmd = New SqlClient.SqlCommand("SELECT licence FROM licence", conn)
                ' A NULL licence also counts as missing. The scalar is executed a second time to
                ' fetch the value itself.
                If IsDBNull(cmd.ExecuteScalar) Then
                    RV = False
                Else
                    get1 = cmd.ExecuteScalar
                End If
            End If

            If RV = True Then
                Try
                    get1 = DecodeText(get1)

                    ' Substring throws when the decoded text ends before the field does. For
                    ' example, a 300-character text asked for segment 7 needs 260 + 50 = 310
                    ' characters. The inner handler turns that into the fallback result without
                    ' reporting it.
                    Select Case segmentIndex
                        Case 1
                            get1 = get1.Substring(0, 50)
                        Case 2
                            get1 = get1.Substring(50, 50)
                        Case 3
                            get1 = get1.Substring(100, 50)
                        Case 4
                            get1 = get1.Substring(150, 50)
                        Case 5
                            get1 = get1.Substring(200, 10)
                        Case 6
                            get1 = get1.Substring(210, 50)
                        Case 7
                            get1 = get1.Substring(260, 50)
                        Case 8
                            get1 = get1.Substring(310, 50)
                        Case 9
                            get1 = get1.Substring(360, 25)
                    End Select
                    get1 = get1.Trim
                Catch ex As Exception
                    RV = False
                End Try
            End If
            conn.Close()

        Catch ex As Exception
            ' Connection and query errors are reported but RV is left unchanged, so the result is
            ' whatever get1 holds at that point.
            ReportError(ex)
        End Try
        If RV = True Then
            Return get1
        Else
            Return StringDecoder.Decode("")
        End If

    End Function
    ''' <summary>
    ''' The licence is valid only when field 9 equals programmid exactly and fields 7 and 8 match
    ''' the form's server and database names, ignoring case. Each GetLicenseSegment call opens its
    ''' own connection, so this takes three round trips. Any exception makes the result False.
    ''' </summary>
    Public Function IsLicenseValid() As Boolean
        Dim returnvalue As Boolean = True
        Try
            If GetLicenseSegment(9) <> My.Settings.programmid Then returnvalue = False
            If GetLicenseSegment(7).ToLower <> My.Forms.ContractForm.ServerName.ToLower Then returnvalue = False
            If GetLicenseSegment(8).ToLower <> My.Forms.ContractForm.DatabaseName.ToLower Then returnvalue = False
        Catch ex As Exception
            returnvalue = False
        End Try
        Return returnvalue
    End Function
    ''' <summary>
    ''' Loads the current operator's row (id = BatchId) and builds a display name from it. It then
    ''' writes the program version, the current user name and that name into the form caption and
    ''' the panel heading.
    ''' </summary>
    Public Sub UpdateWindowTitle()
        Dim firmenname As String = StringDecoder.Decode("")
        Try
            Dim conn As New SqlConnection
            Dim connstr As New SqlConnectionStringBuilder
            connstr.DataSource = My.Forms.ContractForm.ServerName
            connstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connstr.IntegratedSecurity = False
            connstr.UserID = My.Forms.ContractForm.UserName
            connstr.Password = My.Forms.ContractForm.Password
            conn.ConnectionString = connstr.ConnectionString
            conn.Open()

            Dim firma As String = StringDecoder.Decode("")
            Dim fa As String = StringDecoder.Decode("")
            Dim beide As String = StringDecoder.Decode("")

            Dim cmd As New SqlCommand("SELECT * FROM tblbediener WHERE id = " & My.Forms.ContractForm.BatchId.ToString, conn)

            Dim dr As SqlDataReader = cmd.ExecuteReader
            ' If several rows match, the last one's values win. With no match, the three name
            ' parts keep their initial values.
            While dr.Read
                firma = CStr(dr.Item(StringDecoder.Decode("jŢɯͤ")))
                fa = CStr(dr.Item("vorname"))
                beide = CStr(dr.Item(StringDecoder.Decode("iūɤͫѯ")))
            End While
            dr.Close()

            firmenname = firma
            ' When the first name column is empty, the other name column is used alone. Otherwise
            ' vorname is appended after the separator, unless vorname is empty. A DBNull in any of
            ' the three columns makes CStr throw, which leaves the caption unchanged and reports
            ' the error.
            If firmenname = StringDecoder.Decode("") Then
                firmenname = beide
            Else
                If fa <> StringDecoder.Decode("") Then
                    firmenname = firmenname & StringDecoder.Decode(".ġ") & fa
                End If
            End If

            ' The licence check decides which of the two caption assignments runs.
            If IsLicenseValid() = True Then
                My.Forms.ContractForm.Text = StringDecoder.Decode("") & My.Settings.version
                My.Forms.ContractForm.verlagspanel.ValuesPrimary.Heading = StringDecoder.Decode("") & My.Settings.version & StringDecoder.Decode("") & My.Forms.ContractForm.CurrentUserName & StringDecoder.Decode("") & firmenname & StringDecoder.Decode("?")
            Else
                My.Forms.ContractForm.Text = StringDecoder.Decode("") & My.Settings.version
                My.Forms.ContractForm.verlagspanel.ValuesPrimary.Heading = StringDecoder.Decode("") & My.Settings.version & StringDecoder.Decode("") & My.Forms.ContractForm.CurrentUserName & StringDecoder.Decode("") & firmenname & StringDecoder.Decode("?")
            End If

            conn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when bit bitIndex of the operator's stored rechte number is set. The user must
    ''' exist exactly once. A missing user, a NULL rechte, a bitIndex outside 0–30 or any other
    ''' error yields False.
    ''' </summary>
    Public Function IsFeatureBitSet(ByVal userId As Long, ByVal bitIndex As Long) As Boolean
        'Diese Function liefert für einen User ein BOOL aus.
        'Die Rechte werden als Dezimalzahl gespeichert.
        'Da SQLSERVER diese nicht unterstützt erfolgt die Umrechnung auf binär und mit Substring die Abfrage auf Bit bitIndex.

        Dim RV As Boolean = True
        Try
            Dim conn As New SqlConnection
            Dim connstr As New SqlConnectionStringBuilder
            connstr.DataSource = My.Forms.ContractForm.ServerName
            connstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connstr.IntegratedSecurity = False
            connstr.UserID = My.Forms.ContractForm.UserName
            connstr.Password = My.Forms.ContractForm.Password
            conn.ConnectionString = connstr.ConnectionString
            conn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(*) FROM tblbediener WHERE id = " & userId.ToString, conn)
            If cmd.ExecuteScalar <> 1 Then
                RV = False
            End If

            If RV = True Then
                Dim rechte As String = StringDecoder.Decode("")
                cmd = New SqlClient.SqlCommand("SELECT rechte FROM tblbediener WHERE id = " & userId.ToString, conn)
                Dim rechtedez As Long = cmd.ExecuteScalar
                ' Builds a 31-character string with one marker per bit, from bit 30 down to bit 0.
                ' A set bit prepends the first marker and subtracts its power of two; a clear bit
                ' prepends the second marker. Because each character is prepended, index 0 ends up
                ' holding bit 0. Example: rechte 5 (binary 101) gives set, clear, set for bits 0,
                ' 1 and 2. So bitIndex 0 and 2 return True and bitIndex 1 returns False. Bits
                ' above 30 are not represented.
                For i As Integer = 30 To 0 Step -1
                    If rechtedez / 2 ^ i >= 1 Then
                        rechte = StringDecoder.Decode("0") & rechte
                        rechtedez -= 2 ^ i
                    Else
                        rechte = StringDecoder.Decode("1") & rechte
                    End If
                Next

                ' Comparing against the first marker means a set bit returns True.
                If rechte.Substring(bitIndex, 1) = StringDecoder.Decode("0") Then
                    RV = True
                Else
                    RV = False
                End If
            End If
            conn.Close()

        Catch ex As Exception
            ReportError(ex)
            RV = False
        End Try
        Return RV
    End Function
    ''' <summary>
    ''' Refills nvgrid with every operator, ordered by id. The grid is cleared first so that
    ''' repeated calls do not duplicate rows.
    ''' </summary>
    Public Sub LoadGridRows()
        Try
            Dim conn As New SqlConnection
            Dim connstr As New SqlConnectionStringBuilder
            connstr.DataSource = My.Forms.ContractForm.ServerName
            connstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connstr.IntegratedSecurity = False
            connstr.UserID = My.Forms.ContractForm.UserName
            connstr.Password = My.Forms.ContractForm.Password
            conn.ConnectionString = connstr.ConnectionString
            conn.Open()

            My.Forms.ContractForm.nvgrid.Rows.Clear()
            Dim cmd As New SqlCommand("SELECT * FROM tblbediener ORDER BY id", conn)
            Dim dr As SqlDataReader = cmd.ExecuteReader
            While dr.Read
                Dim aktiv As Boolean
                ' The active flag is True only when the column equals the decoded marker exactly;
                ' any other value gives False.
                If dr.Item(StringDecoder.Decode("důɷͫѷ")) = StringDecoder.Decode("Pűɷͤ") Then
                    aktiv = True
                Else
                    aktiv = False
                End If
                ' Row order is id, the two name columns and vorname as text, then the active flag.
                ' The grid's columns must match this order.
                My.Forms.ContractForm.nvgrid.Rows.Add(dr.Item(StringDecoder.Decode("kť")).ToString, dr.Item(StringDecoder.Decode("iūɤͫѯ")).ToString, dr.Item(StringDecoder.Decode("jŢɯͤ")).ToString, dr.Item("vorname").ToString, aktiv)
            End While
            dr.Close()
            conn.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try


    End Sub
    ''' <summary>
    ''' Chooses the operator at startup. While BatchId is still -1, the Windows login name is looked
    ''' up in ntlogin. A match sets BatchId and runs ConfigureMainForm; no match shows LoginForm and
    ''' disables ContractForm. When BatchId is already set, the login form is shown as well.
    ''' </summary>
    Public Sub CheckLicenseActivation()
        Try
            Dim username As String = Environment.UserName.ToString
            Dim conn As New SqlConnection
            Dim connstr As New SqlConnectionStringBuilder
            connstr.DataSource = My.Forms.ContractForm.ServerName
            connstr.InitialCatalog = My.Forms.ContractForm.DatabaseName
            connstr.IntegratedSecurity = False
            connstr.UserID = My.Forms.ContractForm.UserName
            connstr.Password = My.Forms.ContractForm.Password
            conn.ConnectionString = connstr.ConnectionString
            conn.Open()

            If My.Forms.ContractForm.BatchId = -1 Then
                ' Single quotes in the login name are doubled so the name stays inside the SQL
                ' string literal.
                Dim cmd As New SqlCommand("SELECT id FROM tblbediener WHERE ntlogin = '" & username.Replace("'", "''") & "'", conn)
                ' ExecuteScalar returns Nothing when no row matches. Otherwise the query runs
                ' again and the first column of the first returned row becomes BatchId.
                If Not IsNothing(cmd.ExecuteScalar) Then
                    My.Forms.ContractForm.BatchId = cmd.ExecuteScalar
                    ConfigureMainForm()
                Else
                    My.Forms.LoginForm.Show()
                    My.Forms.ContractForm.Enabled = False
                End If
            Else
                My.Forms.LoginForm.Show()
                My.Forms.ContractForm.Enabled = False
            End If

            conn.Close()


        Catch ex As Exception
            ReportError(ex)
        End Try


    End Sub

End Module
