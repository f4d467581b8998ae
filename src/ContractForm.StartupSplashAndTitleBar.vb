' Runs the main contract window's startup and lets the user drag, minimise and close it from its
' custom header panel. On load it checks registry access, fills two combo boxes, shows one of two
' splash forms depending on ContractMode, and runs ApplyTabLayout while the splash is up. It then
' holds the splash until at least four seconds have passed since loading began. ApplyTabLayout
' loads database state and then either enables the ribbon and processes and syncs invoices, or
' disables it and shows the database configuration grid. Clicks on the header are hit-tested in
' twips, so the close and minimise areas are fixed header coordinates.
Option Explicit On
Option Strict On
Imports System.Threading
Imports ComponentFactory.Krypton.Toolkit
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid column and button fields are declared WithEvents so that Handles clauses elsewhere in
    ''' the partial class can attach to their events.
    ''' </summary>
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column66 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column67 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn61 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn62 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn64 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn65 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn66 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn67 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn55 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn56 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn57 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn58 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn59 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents KryptonDataGridViewCheckBoxColumn1 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents KryptonDataGridViewCheckBoxColumn2 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn60 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn46 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn49 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn47 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column38 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column40 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column41 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents Column42 As ComponentFactory.Krypton.Toolkit.KryptonDataGridViewCheckBoxColumn
    Friend WithEvents Column39 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn76 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column45 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column46 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column47 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column48 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column49 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn79 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn78 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column50 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn77 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn81 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column51 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column57 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column52 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn80 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column53 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column54 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column55 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column56 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents KryptonButton7 As ComponentFactory.Krypton.Toolkit.KryptonButton
    Friend WithEvents Column24 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Column60 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn101 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn102 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column61 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column62 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column64 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column63 As System.Windows.Forms.DataGridViewTextBoxColumn

    Private Sub HandleHeaderMouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles verlagspanel.MouseDown
        ' MouseButtons.Left is &H100000, so integer division gives 1 for a plain left press, which
        ' the drag branch below tests for.
        Dim mouseButton As Int16 = CShort(e.Button \ &H100000)
        Dim shiftButton As Int16 = CShort(Control.ModifierKeys \ &H10000)

        ' The hit areas below are in twips, not pixels; at 15 twips per pixel, the close area of
        ' 18468 to 18675 is roughly pixels 1231 to 1245.
        Dim xmaus As Single = CSng(PixelsToTwipsX(e.X))
        Dim ymaus As Single = CSng(PixelsToTwipsY(e.Y))
        ' The close area is tested first, then the minimise area just to its left; a press
        ' anywhere else on the header falls through to the drag branch.
        If xmaus >= 18468 And xmaus <= 18675 And ymaus >= 120 And ymaus <= 270 Then
            Call FormDataLoader.CloseMainForm()
        ElseIf xmaus >= 18135 And xmaus <= 18435 And ymaus >= 120 And ymaus <= 270 Then
            ' The minimise header button spec is unchecked before minimising, so it does not still
            ' look pressed when the window is restored.
            ButtonSpecHeaderGroup2.ResetChecked()
            Me.WindowState = FormWindowState.Minimized

        ElseIf mouseButton = 1 Then
            ' Releasing the mouse capture and sending WM_NCLBUTTONDOWN (&HA1) with HTCAPTION (2)
            ' makes Windows treat the press as a press on a title bar, so the borderless form is
            ' dragged by the system's move loop.
            ReleaseCapture()
            Dim lResult As IntPtr = Me.Handle
            Dim lngResult As Long
            Dim lng1 As Integer
            lng1 = lResult.ToInt32()
            lngResult = 0
            SendMessage(lng1, &HA1, 2, lngResult)
        End If
    End Sub

    ''' <summary>
    ''' Startup runs on the form's Load event, so the form is not yet visible while the splash is
    ''' shown and the layout work runs.
    ''' </summary>
    Private Sub RunStartupSplash(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' When registry access cannot be granted, nothing is loaded; a message box is shown and
        ' the form closes.
        If FormDataLoader.GrantRegistryWorldAccess() Then
            Call FormDataLoader.CheckRegistryFlag()
            ' The start time is taken before any loading, so the wait loop below measures total
            ' startup time, not just the idle wait.
            Dim d1 As Date = DateTime.Now

            ' Both boxes are cleared before they are filled, so running this again does not
            ' duplicate entries; each box gets the same five items.
            raanredebox.Items.Clear()
            raanredebox.Items.Add(StringDecoder.Decode("LŦɰͳ"))
            raanredebox.Items.Add(StringDecoder.Decode("Bűɣʹ"))
            raanredebox.Items.Add(StringDecoder.Decode(""))
            raanredebox.Items.Add(StringDecoder.Decode("CŭɱͯѠ"))
            raanredebox.Items.Add(StringDecoder.Decode(""))
            laanredeBox.Items.Clear()
            laanredeBox.Items.Add(StringDecoder.Decode("LŦɰͳ"))
            laanredeBox.Items.Add(StringDecoder.Decode("Bűɣʹ"))
            laanredeBox.Items.Add(StringDecoder.Decode(""))
            laanredeBox.Items.Add(StringDecoder.Decode("CŭɱͯѠ"))
            laanredeBox.Items.Add(StringDecoder.Decode(""))
            ' ContractMode 0 uses splash2 and hides the import ribbon item and one group; any
            ' other value uses the other splash and adds one more entry to each box.
            If ContractMode = 0 Then
                ribzuchtimport.Visible = False
                My.Forms.splash2.Show()
                My.Forms.splash2.Versionslabel.Text = StringDecoder.Decode("") & My.Settings.version
                spzuechtergroup.Visible = False
                PictureBox1.Image = App.Resources.Resources2.firmengebaeude
                PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
                PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
            Else
                My.Forms.splash.Show()
                My.Forms.splash.Version.Text = My.Settings.version
                My.Forms.splash.Copyright.Text = StringDecoder.Decode("")

                raanredebox.Items.Add(StringDecoder.Decode(""))
                laanredeBox.Items.Add(StringDecoder.Decode(""))
            End If
            ' Pumping messages twice lets the splash paint fully before the long blocking work in
            ' ApplyTabLayout starts.
            Application.DoEvents() 'behebt Darstellungsfehler
            Application.DoEvents() 'behebt Darstellungsfehler
            Call ApplyTabLayout()
            ' The splash stays up for at least four seconds in total; if ApplyTabLayout already
            ' took five seconds, the loop exits at once. Sleep blocks the UI thread, so the splash
            ' does not repaint during this wait.
            Do Until DateTime.Now.Subtract(d1).TotalSeconds >= 4
                Thread.Sleep(100)
            Loop


            ' The splash that is closed is chosen by the same ContractMode test used to open it,
            ' so the two branches must stay in step.
            If ContractMode = 0 Then
                My.Forms.splash2.Close()
            Else
                My.Forms.splash.Close()
            End If
            ' The licence check runs only after the splash has closed, so any dialog it raises is
            ' not hidden behind the splash.
            Call FormDataLoader.CheckLicenseActivation()
        Else
            KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' IsEnabled is tested only after LoadDatabaseState has run, so the choice between the working
    ''' ribbon and the configuration panel uses the state just loaded.
    ''' </summary>
    Public Sub ApplyTabLayout()
        KryptonRibbon1.SelectedTab = KryptonRibbonTab2
        Call LoadDatabaseState()
        ' DoEvents between the steps keeps the splash and the form repainting during each blocking
        ' call.
        Application.DoEvents()
        If IsEnabled Then
            Call EnableRibbon()
            Application.DoEvents()
            ' Invoice batch processing runs before SyncInvoices, and both run only when the ribbon
            ' is enabled.
            Call FormDataLoader.ProcessInvoiceBatch()
            Application.DoEvents()
            Call FormDataLoader.SyncInvoices()
            dbkonfigpanel.Visible = False
            verlagspanel.ValuesSecondary.Heading = StringDecoder.Decode("")
        Else
            ' When disabled, the ribbon is turned off and the configuration panel is shown before
            ' its grid is loaded, so the user can only reach the database setup.
            Call DisableRibbon()
            Application.DoEvents()
            dbkonfigpanel.Visible = True
            Call FormDataLoader.LoadConfigGrid()
            verlagspanel.ValuesSecondary.Heading = StringDecoder.Decode("")
        End If
    End Sub

End Class
