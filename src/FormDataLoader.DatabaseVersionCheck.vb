Imports ComponentFactory.Krypton.Toolkit
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports PdfSharp
Imports PdfSharp.Pdf


Partial Module FormDataLoader
    ''' <summary>
    ''' Finds the grid rows whose customer cell (index 2) equals CustomerName and checks the schema
    ''' version of each one's database. Each such row gets an icon and a message. KryptonButton99 is
    ''' enabled only when some row's version equals the supported one, and that same result is
    ''' returned.
    ''' </summary>
    Public Function VerifyDatabaseVersion(ByVal CustomerName As String) As Boolean
        Dim ServerName, DatabaseName, UserName, Password As String
        Dim rowstotal, rowscounter As Long

        Dim updDB As Boolean = False

        Dim _Succeed As Boolean
        Dim _Msg As String

        rowstotal = My.Forms.ContractForm.dbkonfiggrid.Rows.Count
        _Msg = ""

        Dim objcon As New SqlClient.SqlConnection
        Dim objcmd As SqlClient.SqlCommand
        Dim builder As New SqlConnectionStringBuilder

        Try
            ' A matching cell whose Value is Nothing makes ToString throw. The outer Catch then
            ' returns False without touching the button.
            For Each row As DataGridViewRow In My.Forms.ContractForm.dbkonfiggrid.Rows
                If row.Cells(2).Value.ToString = CustomerName Then
                    'START PREPARE DBCONFIG FOR ENTRY SERVER.
                    row.Cells(1).Value = App.Resources.Resources2.question

                    ' DoEvents lets the grid repaint the question icon before the slower registry
                    ' and database work begins.
                    Application.DoEvents()

                    ' _Succeed starts False and every failure path sets it True, so below, True
                    ' selects the cross icon and False the tick.
                    _Succeed = False
                    _Msg = "No error"

                    ServerName = row.Cells(4).Value.ToString

                    If ServerName = "" Then
                        _Succeed = True
                        _Msg = "Server Name is Null String"
                    Else
                        If row.Cells(5).Value.ToString = "" Then
                            _Succeed = True
                            _Msg = "Database Name is Null String"
                        Else
                            DatabaseName = row.Cells(5).Value.ToString

                            Try
                                ' Credentials are read per customer from HKEY_LOCAL_MACHINE, under
                                ' xuserroot plus the customer name. If the key is missing,
                                ' OpenSubKey returns Nothing and the chained call throws; the
                                ' matching Catch reports this as "User Name Error".
                                UserName = Registry.LocalMachine.OpenSubKey(ContractForm.xuserroot + row.Cells(2).Value.ToString).GetValue(ContractForm.xuser).ToString
                                Try
                                    Password = Registry.LocalMachine.OpenSubKey(ContractForm.xuserroot + row.Cells(2).Value.ToString).GetValue(ContractForm.xpasswort).ToString
                                    ' The stored password passes through MapAndReverse with False
                                    ' before it is used.
                                    Password = MapAndReverse(Password, False)


                                    Try
                                        builder.DataSource = ServerName
                                        builder.InitialCatalog = DatabaseName
                                        builder.IntegratedSecurity = False
                                        builder.UserID = UserName
                                        builder.Password = Password
                                        ' objcon and builder are shared by all matching rows; each
                                        ' row overwrites the connection string, then opens and
                                        ' closes the connection again.
                                        objcon.ConnectionString = builder.ConnectionString
                                        objcon.Open()
                                        objcmd = New SqlClient.SqlCommand("SELECT top 1 RefNum FROM CRTVR_DBVERSION order by date desc", objcon)
                                        ' Puts the RefNum of the newest CRTVR_DBVERSION row, by
                                        ' date, into cell 6. If the table is empty, ExecuteScalar
                                        ' returns Nothing and ToString throws, which is reported
                                        ' as a connection failure.
                                        row.Cells(6).Value = objcmd.ExecuteScalar.ToString
                                        objcon.Close()

                                        ' Both sides go through CInt, so the text "12" matches a
                                        ' setting of 12. Once one row matches, updDB stays True
                                        ' even if a later matching row fails.
                                        If CInt(row.Cells(6).Value) = CInt(My.Settings.supporteddbversion) Then
                                            updDB = True
                                        Else
                                            _Succeed = True
                                            _Msg = "Database Harus di Update ke Version " + My.Settings.supporteddbversion.ToString + "/"
                                        End If

                                    Catch ex As Exception
                                        _Succeed = True
                                        _Msg = "Tidak Dapat Terhubung Ke database"
                                    End Try
                                Catch ex As Exception
                                    _Succeed = True
                                    _Msg = "Password Error"
                                End Try
                            Catch ex As Exception
                                _Succeed = True
                                _Msg = "User Name Error"
                            End Try
                        End If
                    End If


                    If _Succeed Then
                        row.Cells(1).Value = App.Resources.Resources2.cross
                    Else
                        row.Cells(1).Value = App.Resources.Resources2.tick
                    End If

                    ' Cell 7 shows "No error" on success, or else the message of the failure that
                    ' occurred.
                    row.Cells(7).Value = _Msg

                    'END PREPARE DBCONFIG FOR ENTRY SERVER.
                End If
            Next
            If updDB = True Then
                My.Forms.ContractForm.KryptonButton99.Enabled = True
            Else
                My.Forms.ContractForm.KryptonButton99.Enabled = False
            End If
        Catch ex As Exception
            ' An unexpected exception outside the nested handlers makes the result False and
            ' leaves the button's previous state unchanged.
            updDB = False
        End Try
        Return updDB
    End Function
End Module
