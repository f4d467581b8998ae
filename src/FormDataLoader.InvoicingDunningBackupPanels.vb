Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports ComponentFactory.Krypton.Toolkit
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Printing.PrinterSettings
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports System.Net.Mail
Imports System.Windows.Forms
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon

Partial Module FormDataLoader

#Region "AUTOFAKTUR + MANUELLE FAKTUR"


    ''' <summary>
    ''' Prepares both invoice panels, automatic and manual. It reads the default payment term and
    ''' discount percentage from allgdaten and fills both position-group combos from aufstellung. It
    ''' then clears the customer and bank fields, hides the bank and discount controls and empties
    ''' both position grids before calling the hide and load helpers. The reset lies outside the
    ''' Try, so it also runs when the database step fails, and the discount boxes then receive 0.
    ''' </summary>
    Public Sub InitializeInvoiceForms()
        Dim mprz As Decimal
        Dim mdrz As Long

        Try

            Dim mycon As New SqlConnection
            Dim myconstring As New SqlConnectionStringBuilder
            myconstring.DataSource = ContractForm.ServerName
            myconstring.InitialCatalog = ContractForm.DatabaseName
            myconstring.IntegratedSecurity = False
            myconstring.UserID = ContractForm.UserName
            myconstring.Password = ContractForm.Password
            mycon.ConnectionString = myconstring.ConnectionString
            mycon.Open()

            Dim com As New SqlCommand("SELECT * FROM allgdaten", mycon)
            Dim rd As SqlDataReader = com.ExecuteReader
            ' Each row overwrites the two defaults, so the last row read wins. With no rows, both
            ' stay 0.
            While rd.Read
                mdrz = rd.Item("zahlungsziel")
                mprz = rd.Item("prozentskonto")
            End While
            rd.Close()

            ' AutoRefresh and IsReadOnly are switched off while the combos are refilled. They are
            ' restored after the second reader closes.
            ContractForm.AutoRefresh = False
            ContractForm.IsReadOnly = False

            Dim strauftr As String = "SELECT * FROM aufstellung "
            strauftr &= "ORDER BY akquisiteur ASC"

            com = New SqlCommand(strauftr, mycon)
            rd = com.ExecuteReader
            ' Both combos are cleared and then filled from the same reader in the same pass. They
            ' therefore list identical akquisiteur values in ascending order, duplicates included.
            ContractForm.manfakposgruppecombo.Items.Clear()

            ContractForm.autofakposgruppecombo.Items.Clear()
            While rd.Read

                ContractForm.manfakposgruppecombo.Items.Add(rd.Item("akquisiteur"))
                ContractForm.autofakposgruppecombo.Items.Add(rd.Item("akquisiteur"))

            End While
            rd.Close()

            ContractForm.AutoRefresh = True
            ContractForm.IsReadOnly = True
            mycon.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        ContractForm.autofakanschriftlab.Text = ""
        ContractForm.autofaknamlab.Text = ""
        ContractForm.autofakvornamlab.Text = ""
        ContractForm.autofakortlab.Text = ""
        ContractForm.AutoInvoicingCustomerNumberLabel.Text = ""
        ContractForm.AccountNumberBox.Text = ""
        ContractForm.autofakbanktb.Text = ""
        ContractForm.BankCodeBox.Text = ""
        ContractForm.autofakinhabertb.Text = ""
        ' The plain invoice radio is selected and the direct debit check box is unticked and
        ' hidden. The bank fields below also start empty and hidden.
        ContractForm.autofakrgradio.Checked = True
        ContractForm.autofakbankdatenbutton.Visible = False
        ContractForm.DirectDebitCheckBox.Checked = False
        ContractForm.DirectDebitCheckBox.Visible = False
        ContractForm.AccountNumberBox.Visible = False
        ContractForm.autofakbanktb.Visible = False
        ContractForm.BankCodeBox.Visible = False
        ContractForm.autofakinhabertb.Visible = False
        ContractForm.autofakinhaberlab.Visible = False
        ContractForm.autofakbanklab.Visible = False
        ContractForm.autofakblzlab.Visible = False
        ContractForm.autofakktonrlab.Visible = False

        ' The discount boxes are hidden but prefilled, as text, with the percentage and days read
        ' from allgdaten.
        ContractForm.autofakskontoprozenttb.Visible = False
        ContractForm.autofakskontotagetb.Visible = False
        ContractForm.autofaknoskontoradio.Checked = True
        ContractForm.autofakskontolab2.Visible = False
        ContractForm.autofakskontolab3.Visible = False
        ContractForm.autofakskontolab1.Visible = False
        ContractForm.autofakskontoprozenttb.Text = mprz
        ContractForm.autofakskontotagetb.Text = mdrz

        ContractForm.manfakanschriftlab.Text = ""
        ContractForm.manfaknamlab.Text = ""
        ContractForm.manfakvornamlab.Text = ""
        ContractForm.manfakortlab.Text = ""
        ContractForm.CustomerNumberLabel2.Text = ""
        ContractForm.manfakktotb.Text = ""
        ContractForm.manfakbanktb.Text = ""
        ContractForm.BankCodeTextBox.Text = ""
        ContractForm.manfakinhabertb.Text = ""
        ContractForm.manfakrgradio.Checked = True
        ContractForm.manfakbankdatenbutton.Visible = False
        ContractForm.RuleCheckBox.Checked = False
        ContractForm.RuleCheckBox.Visible = False
        ContractForm.manfakktotb.Visible = False
        ContractForm.manfakbanktb.Visible = False
        ContractForm.BankCodeTextBox.Visible = False
        ContractForm.manfakinhabertb.Visible = False
        ContractForm.manfakinhaberlab.Visible = False
        ContractForm.manfakbanklab.Visible = False
        ContractForm.manfakblzlab.Visible = False
        ContractForm.manfakktonrlab.Visible = False

        ContractForm.manfakskontoprozenttb.Visible = False
        ContractForm.manfakskontotagetb.Visible = False
        ContractForm.manfaknoskontoradio.Checked = True
        ContractForm.manfakskontolab2.Visible = False
        ContractForm.manfakskontolab3.Visible = False
        ContractForm.manfakskontolab1.Visible = False
        ContractForm.manfakskontoprozenttb.Text = mprz
        ContractForm.manfakskontotagetb.Text = mdrz

        ContractForm.fakrgautoposgrid.Rows.Clear()
        ContractForm.fakrgmanposgrid.Rows.Clear()

        HidePositionControls()
        HideManualPositionControls()
        LoadInvoiceGrid()
        LoadInvoiceGrid2()

    End Sub
#End Region

#Region "MAHNWESEN"


    ''' <summary>
    ''' Adjusts the reminder grid columns and the two action buttons to whichever filter radio is
    ''' checked, then refreshes both grids. IsChecked is False during the change and becomes True
    ''' only after RefreshInvoiceGrid and RefreshDebitGrid have run.
    ''' </summary>
    Public Sub ApplyReminderViewMode()
        ContractForm.IsChecked = False
        ' The radio tests are independent If blocks. If several radios were checked, the last
        ' matching block would decide the final column and button state.
        If ContractForm.rwnradio.Checked = True Then
            ContractForm.Column45.Visible = False
            ContractForm.Column55.Visible = False
            ContractForm.Column54.Visible = True
            ContractForm.rwnmahnbutton.Text = ""
            ContractForm.rwnmahnbutton.Visible = True
            ContractForm.rwnerledigtbutton.Values.Text = ""
            ContractForm.rwnerledigtbutton.Values.Image = App.Resources.Resources2.tick
        End If
        If ContractForm.rwom1radio.Checked = True Then
            ContractForm.Column45.Visible = False
            ContractForm.Column55.Visible = False
            ContractForm.Column54.Visible = True
            ContractForm.rwnmahnbutton.Text = ""
            ContractForm.rwnmahnbutton.Visible = True
            ContractForm.rwnerledigtbutton.Values.Image = App.Resources.Resources2.tick
        End If
        If ContractForm.rwom2radio.Checked = True Then
            ContractForm.Column45.Visible = False
            ContractForm.Column55.Visible = False
            ContractForm.Column54.Visible = True
            ContractForm.rwnmahnbutton.Text = ""
            ContractForm.rwnmahnbutton.Visible = True
            ContractForm.rwnerledigtbutton.Values.Text = ""
            ContractForm.rwnerledigtbutton.Values.Image = App.Resources.Resources2.tick
        End If
        ' This mode hides the reminder button; every other mode shows it.
        If ContractForm.rwoiradio.Checked = True Then
            ContractForm.Column45.Visible = False
            ContractForm.Column55.Visible = False
            ContractForm.Column54.Visible = True
            ContractForm.rwnmahnbutton.Visible = False
            ContractForm.rwnerledigtbutton.Values.Text = ""
            ContractForm.rwnerledigtbutton.Values.Image = App.Resources.Resources2.tick
        End If
        If ContractForm.rwoaradio.Checked = True Then
            ContractForm.Column45.Visible = False
            ContractForm.Column55.Visible = False
            ContractForm.Column54.Visible = True
            ContractForm.rwnmahnbutton.Text = ""
            ContractForm.rwnmahnbutton.Visible = True
            ContractForm.rwnerledigtbutton.Values.Text = ""
            ContractForm.rwnerledigtbutton.Values.Image = App.Resources.Resources2.tick
        End If
        ' Only this mode and the next one show Column55 instead of Column54, at width 65 here and
        ' 40 in the next. They also use the tickoff and tickblue images rather than tick.
        If ContractForm.rweradio.Checked = True Then
            ContractForm.Column45.Visible = False
            ContractForm.Column54.Visible = False
            ContractForm.Column55.Visible = True
            ContractForm.Column55.Width = 65
            ContractForm.rwnmahnbutton.Text = ""
            ContractForm.rwnmahnbutton.Visible = True
            ContractForm.rwnerledigtbutton.Values.Text = ""
            ContractForm.rwnerledigtbutton.Values.Image = App.Resources.Resources2.tickoff
        End If
        ' Column45 is made visible only in this mode.
        If ContractForm.rwaradio.Checked = True Then
            ContractForm.Column45.Visible = True
            ContractForm.Column54.Visible = False
            ContractForm.Column55.Visible = True
            ContractForm.Column55.Width = 40
            ContractForm.rwnmahnbutton.Text = ""
            ContractForm.rwnmahnbutton.Visible = True
            ContractForm.rwnerledigtbutton.Values.Text = ""
            ContractForm.rwnerledigtbutton.Values.Image = App.Resources.Resources2.tickblue
        End If
        ' DoEvents lets pending window messages, such as the repaint after the column changes, be
        ' processed before the grids are reloaded.
        Application.DoEvents()
        RefreshInvoiceGrid()
        RefreshDebitGrid()
        ContractForm.IsChecked = True
    End Sub
#End Region

#Region "DOKUSICHERUNG + SQL SERVER"


    ''' <summary>
    ''' Lists the files in the document backup folder named by doku_pfad in allgdaten, one grid row
    ''' per file with its name and creation time. The grid is cleared first, so any failure leaves
    ''' it empty; this covers no connection, no path or a missing folder. On failure the panel is
    ''' also hidden, the ribbon re-enabled and a message shown.
    ''' </summary>
    Public Sub LoadBackupList()
        ContractForm.sicherungsgrid.Rows.Clear()
        Try
            Dim mycon As New SqlConnection
            Dim myconstring As New SqlConnectionStringBuilder
            myconstring.DataSource = ContractForm.ServerName
            myconstring.InitialCatalog = ContractForm.DatabaseName
            myconstring.IntegratedSecurity = False
            myconstring.UserID = ContractForm.UserName
            myconstring.Password = ContractForm.Password
            mycon.ConnectionString = myconstring.ConnectionString
            mycon.Open()

            Dim cmddoku As New SqlCommand("SELECT doku_pfad FROM allgdaten", mycon)
            Dim doku_pfad As String = cmddoku.ExecuteScalar()
            ContractForm.KryptonWrapLabel1.Text = doku_pfad
            Dim Root As New System.IO.DirectoryInfo(doku_pfad)
            ' GetFiles returns only the files directly in the folder, not those in subfolders.
            Dim DataFiles() As System.IO.FileInfo = Root.GetFiles()
            Dim finfile As System.IO.FileInfo
            For Each finfile In DataFiles
                Dim datum As String
                ' Reorders the culture-formatted creation time by fixed positions into
                ' year.month.day - time. For example, 05.03.2021 14:07:09 becomes 2021.03.05 -
                ' 14:07:09. This relies on the dd.MM.yyyy HH:mm:ss layout; any other layout yields
                ' wrong text or an exception that ends the listing.
                datum = finfile.CreationTime.ToString.Substring(6, 4) & "." & finfile.CreationTime.ToString.Substring(3, 2) & "." & finfile.CreationTime.ToString.Substring(0, 2) & " - " & finfile.CreationTime.ToString.Substring(11, 8)

                ContractForm.sicherungsgrid.Rows.Add(finfile.Name.ToString, datum)

            Next finfile

            mycon.Close()

        Catch ex As Exception
            ContractForm.sicherungspanel.Visible = False
            ContractForm.EnableRibbon()
            KryptonMessageBox.Show("Keine Datenbank - Sicherungen vorhanden oder gefunden !", "DOK - SICHERUNG LADEN", MessageBoxButtons.OK)
        End Try

    End Sub

    ''' <summary>
    ''' Fills dbkonfiggrid with one row per subkey of the configuration registry key under
    ''' HKEY_LOCAL_MACHINE, marking the active instance. It also shows or hides the management
    ''' buttons by row count. The key is opened with write access and created when missing, which on
    ''' Windows normally needs administrative rights; such failures go to ReportError.
    ''' </summary>
    Public Sub LoadConfigGrid()
        ContractForm.dbkprogressbar.Visible = False
        ContractForm.dbkonfiggrid.Rows.Clear()
        Dim GrbXml As System.Drawing.Bitmap
        Dim RedXml As System.Drawing.Bitmap
        Dim actualversion As String = ""
        Try
            Dim mykey As Microsoft.Win32.RegistryKey
            mykey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.hivepath, True)
            If mykey Is Nothing Then
                Microsoft.Win32.Registry.LocalMachine.CreateSubKey(ContractForm.hivepath)
            Else
                mykey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.hivepath, True)
                If mykey Is Nothing Then
                    Microsoft.Win32.Registry.LocalMachine.CreateSubKey(ContractForm.hivepath)
                End If
            End If
            mykey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.hivepath, True)
            ' The value named by xinstanz holds the name of the active subkey. When that value is
            ' absent, actualversion is never assigned from the registry.
            If Not mykey.GetValue(ContractForm.xinstanz) Is Nothing Then
                actualversion = mykey.GetValue(ContractForm.xinstanz).ToString
            End If
            ' A subkey whose name equals actualversion gets the green flag image, and every other
            ' subkey the NULL resource. Every row gets the question image in the second column.
            For Each subkey2 As String In mykey.GetSubKeyNames()
                If subkey2.ToString = actualversion Then
                    GrbXml = App.Resources.Resources2.flag_green
                Else
                    GrbXml = App.Resources.Resources2.NULL
                End If
                RedXml = App.Resources.Resources2.question
                Dim xmlpfadvar As String
                Dim xmauftrvar As String
                Dim xmrechvar As String
                ' Each of the three values is read from xuserroot joined with the subkey name. A
                ' missing key or value raises an exception when GetValue or ToString is called on
                ' Nothing, and the catch turns it into an empty cell.
                Try
                    xmlpfadvar = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.xuserroot & subkey2.ToString).GetValue("xml-pfad").ToString
                Catch ex As Exception
                    xmlpfadvar = ""
                End Try
                Try
                    xmauftrvar = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.xuserroot & subkey2.ToString).GetValue("auftragskonf").ToString
                Catch ex As Exception
                    xmauftrvar = ""
                End Try
                Try
                    xmrechvar = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.xuserroot & subkey2.ToString).GetValue("rechnungskonf").ToString
                Catch ex As Exception
                    xmrechvar = ""
                End Try

                ' The row layout is two images, the subkey name, the three registry values and two
                ' empty columns, eight cells in all.
                ContractForm.dbkonfiggrid.Rows.Add(GrbXml, RedXml, subkey2.ToString, xmlpfadvar, xmauftrvar, xmrechvar, "", "")
            Next

            ' With no rows, the new, check-all, standard, remove and delete buttons are hidden;
            ' otherwise all five are shown.
            If ContractForm.dbkonfiggrid.RowCount = 0 Then
                ContractForm.dbkneubutton.Visible = False
                ContractForm.dbkallepruefenbutton.Visible = False
                ContractForm.dbkstandardkonfbutton.Visible = False
                ContractForm.dbkentfernenbutton.Visible = False
                ContractForm.dbkloeschenbutton.Visible = False

            Else

                ContractForm.dbkneubutton.Visible = True
                ContractForm.dbkallepruefenbutton.Visible = True
                ContractForm.dbkstandardkonfbutton.Visible = True
                ContractForm.dbkentfernenbutton.Visible = True
                ContractForm.dbkloeschenbutton.Visible = True

            End If

            ValidateDatabaseConfigs("")
            If ContractForm.dbkonfiggrid.SelectedCells(7).Value.ToString.StartsWith("") Then
                ContractForm.dbkupdatebutton.Visible = True
            End If

        Catch ex As Exception
            ReportError(ex)
        End Try

        ' This check lies outside the Try, so KryptonButton99 follows keyloadattemp even when
        ' loading the grid failed.
        If ContractForm.keyloadattemp = True Then
            ContractForm.KryptonButton99.Enabled = True
        Else
            ContractForm.KryptonButton99.Enabled = False
        End If

    End Sub


#End Region


End Module
