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


    Public Sub InitializeInvoiceForms()
        Dim mprz As Decimal
        Dim mdrz As Long

        Try

            Dim mycon As New SqlConnection
            Dim myconstring As New SqlConnectionStringBuilder
            myconstring.DataSource = zeefaktur.DatabaseServer
            myconstring.InitialCatalog = zeefaktur.DatabaseName
            myconstring.IntegratedSecurity = False
            myconstring.UserID = zeefaktur.DatabaseUser
            myconstring.Password = zeefaktur.DatabasePassword
            mycon.ConnectionString = myconstring.ConnectionString
            mycon.Open()

            Dim com As New SqlCommand("SELECT * FROM allgdaten", mycon)
            Dim rd As SqlDataReader = com.ExecuteReader
            While rd.Read
                mdrz = rd.Item("zahlungsziel")
                mprz = rd.Item("prozentskonto")
            End While
            rd.Close()

            zeefaktur.Autofaktanlegen = False
            zeefaktur.manuellefaktanlegen = False

            Dim strauftr As String = "SELECT * FROM aufstellung "
            strauftr &= "ORDER BY akquisiteur ASC"

            com = New SqlCommand(strauftr, mycon)
            rd = com.ExecuteReader
            zeefaktur.manfakposgruppecombo.Items.Clear()

            zeefaktur.autofakposgruppecombo.Items.Clear()
            While rd.Read

                zeefaktur.manfakposgruppecombo.Items.Add(rd.Item("akquisiteur"))
                zeefaktur.autofakposgruppecombo.Items.Add(rd.Item("akquisiteur"))

            End While
            rd.Close()

            zeefaktur.Autofaktanlegen = True
            zeefaktur.manuellefaktanlegen = True
            mycon.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try

        zeefaktur.autofakanschriftlab.Text = ""
        zeefaktur.autofaknamlab.Text = ""
        zeefaktur.autofakvornamlab.Text = ""
        zeefaktur.autofakortlab.Text = ""
        zeefaktur.autofakkdnrlab.Text = ""
        zeefaktur.autofakktotb.Text = ""
        zeefaktur.autofakbanktb.Text = ""
        zeefaktur.autofakblztb.Text = ""
        zeefaktur.autofakinhabertb.Text = ""
        zeefaktur.autofakrgradio.Checked = True
        zeefaktur.autofakbankdatenbutton.Visible = False
        zeefaktur.autofakrglsbox.Checked = False
        zeefaktur.autofakrglsbox.Visible = False
        zeefaktur.autofakktotb.Visible = False
        zeefaktur.autofakbanktb.Visible = False
        zeefaktur.autofakblztb.Visible = False
        zeefaktur.autofakinhabertb.Visible = False
        zeefaktur.autofakinhaberlab.Visible = False
        zeefaktur.autofakbanklab.Visible = False
        zeefaktur.autofakblzlab.Visible = False
        zeefaktur.autofakktonrlab.Visible = False

        zeefaktur.autofakskontoprozenttb.Visible = False
        zeefaktur.autofakskontotagetb.Visible = False
        zeefaktur.autofaknoskontoradio.Checked = True
        zeefaktur.autofakskontolab2.Visible = False
        zeefaktur.autofakskontolab3.Visible = False
        zeefaktur.autofakskontolab1.Visible = False
        zeefaktur.autofakskontoprozenttb.Text = mprz
        zeefaktur.autofakskontotagetb.Text = mdrz

        zeefaktur.manfakanschriftlab.Text = ""
        zeefaktur.manfaknamlab.Text = ""
        zeefaktur.manfakvornamlab.Text = ""
        zeefaktur.manfakortlab.Text = ""
        zeefaktur.manfakkdnrlab.Text = ""
        zeefaktur.manfakktotb.Text = ""
        zeefaktur.manfakbanktb.Text = ""
        zeefaktur.manfakblztb.Text = ""
        zeefaktur.manfakinhabertb.Text = ""
        zeefaktur.manfakrgradio.Checked = True
        zeefaktur.manfakbankdatenbutton.Visible = False
        zeefaktur.manfakrglsbox.Checked = False
        zeefaktur.manfakrglsbox.Visible = False
        zeefaktur.manfakktotb.Visible = False
        zeefaktur.manfakbanktb.Visible = False
        zeefaktur.manfakblztb.Visible = False
        zeefaktur.manfakinhabertb.Visible = False
        zeefaktur.manfakinhaberlab.Visible = False
        zeefaktur.manfakbanklab.Visible = False
        zeefaktur.manfakblzlab.Visible = False
        zeefaktur.manfakktonrlab.Visible = False

        zeefaktur.manfakskontoprozenttb.Visible = False
        zeefaktur.manfakskontotagetb.Visible = False
        zeefaktur.manfaknoskontoradio.Checked = True
        zeefaktur.manfakskontolab2.Visible = False
        zeefaktur.manfakskontolab3.Visible = False
        zeefaktur.manfakskontolab1.Visible = False
        zeefaktur.manfakskontoprozenttb.Text = mprz
        zeefaktur.manfakskontotagetb.Text = mdrz

        zeefaktur.fakrgautoposgrid.Rows.Clear()
        zeefaktur.fakrgmanposgrid.Rows.Clear()

        HidePositionControls()
        HideManualPositionControls()
        LoadInvoiceGrid()
        LoadInvoiceGrid2()

    End Sub
#End Region

#Region "MAHNWESEN"


    Public Sub ApplyReminderViewMode()
        zeefaktur.mahnlisteaktiv = False
        If zeefaktur.rwnradio.Checked = True Then
            zeefaktur.Column45.Visible = False
            zeefaktur.Column55.Visible = False
            zeefaktur.Column54.Visible = True
            zeefaktur.rwnmahnbutton.Text = ""
            zeefaktur.rwnmahnbutton.Visible = True
            zeefaktur.rwnerledigtbutton.Values.Text = ""
            zeefaktur.rwnerledigtbutton.Values.Image = My.Resources.tick
        End If
        If zeefaktur.rwom1radio.Checked = True Then
            zeefaktur.Column45.Visible = False
            zeefaktur.Column55.Visible = False
            zeefaktur.Column54.Visible = True
            zeefaktur.rwnmahnbutton.Text = ""
            zeefaktur.rwnmahnbutton.Visible = True
            zeefaktur.rwnerledigtbutton.Values.Image = My.Resources.tick
        End If
        If zeefaktur.rwom2radio.Checked = True Then
            zeefaktur.Column45.Visible = False
            zeefaktur.Column55.Visible = False
            zeefaktur.Column54.Visible = True
            zeefaktur.rwnmahnbutton.Text = ""
            zeefaktur.rwnmahnbutton.Visible = True
            zeefaktur.rwnerledigtbutton.Values.Text = ""
            zeefaktur.rwnerledigtbutton.Values.Image = My.Resources.tick
        End If
        If zeefaktur.rwoiradio.Checked = True Then
            zeefaktur.Column45.Visible = False
            zeefaktur.Column55.Visible = False
            zeefaktur.Column54.Visible = True
            zeefaktur.rwnmahnbutton.Visible = False
            zeefaktur.rwnerledigtbutton.Values.Text = ""
            zeefaktur.rwnerledigtbutton.Values.Image = My.Resources.tick
        End If
        If zeefaktur.rwoaradio.Checked = True Then
            zeefaktur.Column45.Visible = False
            zeefaktur.Column55.Visible = False
            zeefaktur.Column54.Visible = True
            zeefaktur.rwnmahnbutton.Text = ""
            zeefaktur.rwnmahnbutton.Visible = True
            zeefaktur.rwnerledigtbutton.Values.Text = ""
            zeefaktur.rwnerledigtbutton.Values.Image = My.Resources.tick
        End If
        If zeefaktur.rweradio.Checked = True Then
            zeefaktur.Column45.Visible = False
            zeefaktur.Column54.Visible = False
            zeefaktur.Column55.Visible = True
            zeefaktur.Column55.Width = 65
            zeefaktur.rwnmahnbutton.Text = ""
            zeefaktur.rwnmahnbutton.Visible = True
            zeefaktur.rwnerledigtbutton.Values.Text = ""
            zeefaktur.rwnerledigtbutton.Values.Image = My.Resources.tickoff
        End If
        If zeefaktur.rwaradio.Checked = True Then
            zeefaktur.Column45.Visible = True
            zeefaktur.Column54.Visible = False
            zeefaktur.Column55.Visible = True
            zeefaktur.Column55.Width = 40
            zeefaktur.rwnmahnbutton.Text = ""
            zeefaktur.rwnmahnbutton.Visible = True
            zeefaktur.rwnerledigtbutton.Values.Text = ""
            zeefaktur.rwnerledigtbutton.Values.Image = My.Resources.tickblue
        End If
        Application.DoEvents()
        RefreshInvoiceGrid()
        RefreshDebitGrid()
        zeefaktur.mahnlisteaktiv = True
    End Sub
#End Region

#Region "DOKUSICHERUNG + SQL SERVER"


    Public Sub LoadBackupList()
        zeefaktur.sicherungsgrid.Rows.Clear()
        Try
            Dim mycon As New SqlConnection
            Dim myconstring As New SqlConnectionStringBuilder
            myconstring.DataSource = zeefaktur.DatabaseServer
            myconstring.InitialCatalog = zeefaktur.DatabaseName
            myconstring.IntegratedSecurity = False
            myconstring.UserID = zeefaktur.DatabaseUser
            myconstring.Password = zeefaktur.DatabasePassword
            mycon.ConnectionString = myconstring.ConnectionString
            mycon.Open()

            Dim cmddoku As New SqlCommand("SELECT doku_pfad FROM allgdaten", mycon)
            Dim doku_pfad As String = cmddoku.ExecuteScalar()
            zeefaktur.KryptonWrapLabel1.Text = doku_pfad
            Dim Root As New System.IO.DirectoryInfo(doku_pfad)
            Dim DataFiles() As System.IO.FileInfo = Root.GetFiles()
            Dim finfile As System.IO.FileInfo
            For Each finfile In DataFiles
                Dim datum As String
                datum = finfile.CreationTime.ToString.Substring(6, 4) & "." & finfile.CreationTime.ToString.Substring(3, 2) & "." & finfile.CreationTime.ToString.Substring(0, 2) & " - " & finfile.CreationTime.ToString.Substring(11, 8)

                zeefaktur.sicherungsgrid.Rows.Add(finfile.Name.ToString, datum)

            Next finfile

            mycon.Close()

        Catch ex As Exception
            zeefaktur.sicherungspanel.Visible = False
            zeefaktur.menueeinblenden()
            KryptonMessageBox.Show("Keine Datenbank - Sicherungen vorhanden oder gefunden !", "DOK - SICHERUNG LADEN", MessageBoxButtons.OK)
        End Try

    End Sub

    Public Sub LoadConfigGrid()
        zeefaktur.dbkprogressbar.Visible = False
        zeefaktur.dbkonfiggrid.Rows.Clear()
        Dim GrbXml As System.Drawing.Bitmap
        Dim RedXml As System.Drawing.Bitmap
        Dim actualversion As String = ""
        Try
            Dim mykey As Microsoft.Win32.RegistryKey
            mykey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("", True)
            If mykey Is Nothing Then
                Microsoft.Win32.Registry.LocalMachine.CreateSubKey("")
            Else
                mykey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("", True)
                If mykey Is Nothing Then
                    Microsoft.Win32.Registry.LocalMachine.CreateSubKey("")
                End If
            End If
            mykey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("", True)
            If Not mykey.GetValue("aktuelle version") Is Nothing Then
                actualversion = mykey.GetValue("aktuelle version").ToString
            End If
            For Each subkey2 As String In mykey.GetSubKeyNames()
                If subkey2.ToString = actualversion Then
                    GrbXml = My.Resources.flag_green
                Else
                    GrbXml = My.Resources.NULL
                End If
                RedXml = My.Resources.question
                Dim xmlpfadvar As String
                Dim xmauftrvar As String
                Dim xmrechvar As String
                Try
                    xmlpfadvar = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("" & subkey2.ToString).GetValue("xml-pfad").ToString
                Catch ex As Exception
                    xmlpfadvar = ""
                End Try
                Try
                    xmauftrvar = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("" & subkey2.ToString).GetValue("auftragskonf").ToString
                Catch ex As Exception
                    xmauftrvar = ""
                End Try
                Try
                    xmrechvar = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("" & subkey2.ToString).GetValue("rechnungskonf").ToString
                Catch ex As Exception
                    xmrechvar = ""
                End Try

                zeefaktur.dbkonfiggrid.Rows.Add(GrbXml, RedXml, subkey2.ToString, xmlpfadvar, xmauftrvar, xmrechvar, "", "")
            Next

            If zeefaktur.dbkonfiggrid.RowCount = 0 Then
                zeefaktur.dbkneubutton.Visible = False
                zeefaktur.dbkallepruefenbutton.Visible = False
                zeefaktur.dbkstandardkonfbutton.Visible = False
                zeefaktur.dbkentfernenbutton.Visible = False
                zeefaktur.dbkloeschenbutton.Visible = False

            Else

                zeefaktur.dbkneubutton.Visible = True
                zeefaktur.dbkallepruefenbutton.Visible = True
                zeefaktur.dbkstandardkonfbutton.Visible = True
                zeefaktur.dbkentfernenbutton.Visible = True
                zeefaktur.dbkloeschenbutton.Visible = True

            End If

            ValidateDatabaseConfigs("")
            If zeefaktur.dbkonfiggrid.SelectedCells(7).Value.ToString.StartsWith("") Then
                zeefaktur.dbkupdatebutton.Visible = True
            End If

        Catch ex As Exception
            ReportError(ex)
        End Try

        If zeefaktur.keyloadattemp = True Then
            zeefaktur.KryptonButton99.Enabled = True
        Else
            zeefaktur.KryptonButton99.Enabled = False
        End If

    End Sub


#End Region


End Module
