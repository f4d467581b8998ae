Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Net.Mail

Partial Module FormDataLoader

#Region "kTheme5 errorhandling"

    ''' <summary>
    ''' Takes the exception text apart to get a line number, an exception type and a method text.
    ''' ErrorOutputMode 2 or 3 writes these to the database, and 1 or 3 shows ErrorReportForm and
    ''' disables ContractForm. Any other mode only parses the text.
    ''' </summary>
    Public Sub ReportError(ByVal fe As Exception)

        Dim zei As Long = 0
        Dim fullerror As String = StringDecoder.Decode("")
        Dim msgendrealo As String
        Dim msgstartrealo As String
        Dim msgline As String
        Dim error_line As Long = 0
        Dim time As DateTime = DateTime.Now
        Dim error_type As String
        Dim error_funk As String
        Dim error_inner As String
        msgline = StringDecoder.Decode("")
        error_type = StringDecoder.Decode("")
        error_funk = StringDecoder.Decode("")
        zei = 0
        error_line = 0
        msgendrealo = fe.ToString

        ' InnerException is Nothing for most exceptions; the resulting NullReferenceException is
        ' caught and msgstartrealo gets a decoded default.
        Try
            msgstartrealo = fe.InnerException.ToString
        Catch ex As Exception
            msgstartrealo = StringDecoder.Decode("")
        End Try

        ' Scans backwards from the second-to-last character, prepending each character to msgline
        ' until a decoded delimiter is found. This loop is not inside a Try, so if the delimiter
        ' never occurs, zei reaches -1, Substring throws, and the exception leaves ReportError.
        zei = msgendrealo.Length - 2

        Do Until msgendrealo.Substring(zei, 1) = StringDecoder.Decode(";")
            msgline = msgendrealo.Substring(zei, 1) + msgline
            zei = zei - 1
        Loop

        Try
            ' The first 5 characters of msgline are dropped and the rest is converted to the line
            ' number. The scan then continues backwards to collect error_type and restarts at
            ' index 0 to collect error_funk, each up to its own decoded delimiter. Any failure
            ' here sets error_line to 0, and both texts keep whatever was collected so far.
            error_line = CInt(msgline.Substring(5, msgline.Length - 5))
            zei = zei - 1

            Do Until msgendrealo.Substring(zei, 1) = StringDecoder.Decode("]")
                error_type = msgendrealo.Substring(zei, 1) + error_type
                zei = zei - 1
            Loop

            zei = 0

            Do Until msgendrealo.Substring(zei, 1) = StringDecoder.Decode(vbFormFeed)
                error_funk = error_funk + msgendrealo.Substring(zei, 1)
                zei = zei + 1
            Loop
        Catch FehlerFehler As Exception
            error_line = 0
        End Try
        ' error_inner is later placed between the report header and the full exception text.
        If My.Forms.ContractForm.ErrorOutputMode = 1 Then
            error_inner = StringDecoder.Decode("")
        Else
            error_inner = StringDecoder.Decode("")
        End If
        ' The first command is tabelle followed by the time LogRetentionDays days before now. The
        ' second joins the time, the texts with ampersands removed, the line number and both
        ' version values with decoded separators.
        If My.Forms.ContractForm.ErrorOutputMode = 2 Or My.Forms.ContractForm.ErrorOutputMode = 3 Then

            Try
                ' DB verbinden

                Dim objConnExists As New SqlConnection

                Dim objBuilder As New SqlConnectionStringBuilder

                objBuilder.DataSource = My.Forms.ContractForm.ServerName
                objBuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
                objBuilder.IntegratedSecurity = False
                objBuilder.UserID = My.Forms.ContractForm.UserName
                objBuilder.Password = My.Forms.ContractForm.Password

                objConnExists.ConnectionString = objBuilder.ConnectionString
                objConnExists.Open()

                Dim tabelle As String = StringDecoder.Decode("")
                Dim kalk As SqlCommand
                Dim errorsolved As String

                kalk = New SqlCommand(tabelle + time.AddDays(-My.Forms.ContractForm.LogRetentionDays).ToString + StringDecoder.Decode("&"), objConnExists)

                errorsolved = CType(kalk.ExecuteNonQuery, String)
                kalk = New SqlCommand(StringDecoder.Decode("") + time.ToString + StringDecoder.Decode("$ĮȦ") + RemoveAmpersands(msgendrealo) + StringDecoder.Decode("$ĮȦ") + RemoveAmpersands(msgstartrealo) + StringDecoder.Decode("$ĮȦ") + RemoveAmpersands(error_type) + StringDecoder.Decode("%ĭ") + CStr(error_line) + StringDecoder.Decode(".Ħ") + RemoveAmpersands(error_funk) + StringDecoder.Decode("$ĮȦ") + My.Settings.version + StringDecoder.Decode("$ĮȦ") + My.Forms.ContractForm.FullVersion.ToString + StringDecoder.Decode("%Ĩ"), objConnExists)
                errorsolved = CType(kalk.ExecuteNonQuery, String)

                objConnExists.Close()

            Catch ex As Exception
                ' If logging fails, the exception text is put into fullerror, but mode 3
                ' overwrites it when the report below is built.
                fullerror = StringDecoder.Decode("")
                fullerror = fullerror + StringDecoder.Decode("") + msgendrealo


            End Try

        End If

        ' The report is shown and ContractForm disabled before the text is filled in. The text
        ' holds method, type, line, time, both versions, error_inner, then the full and inner
        ' exception texts; nothing here enables ContractForm again.
        If My.Forms.ContractForm.ErrorOutputMode = 1 Or My.Forms.ContractForm.ErrorOutputMode = 3 Then
            My.Forms.ErrorReportForm.Show()
            My.Forms.ContractForm.Enabled = False
            fullerror = error_funk + System.Environment.NewLine
            fullerror = fullerror + StringDecoder.Decode("Iŷɰ̣иԡ") + error_type + System.Environment.NewLine
            fullerror = fullerror + StringDecoder.Decode("") + CStr(error_line) + System.Environment.NewLine
            fullerror = fullerror + StringDecoder.Decode("") + time.ToString + System.Environment.NewLine
            fullerror = fullerror + StringDecoder.Decode("") + My.Settings.version + System.Environment.NewLine
            fullerror = fullerror + StringDecoder.Decode("") + My.Forms.ContractForm.FullVersion.ToString + System.Environment.NewLine
            fullerror = fullerror + error_inner + System.Environment.NewLine + System.Environment.NewLine
            fullerror = fullerror + msgendrealo + System.Environment.NewLine + System.Environment.NewLine + msgstartrealo

            My.Forms.ErrorReportForm.fehlerbox.Text = fullerror
        End If
    End Sub

    ''' <summary>
    ''' Uses the same connection settings as ReportError and the same two-step pattern: first a
    ''' command built with the cutoff time now minus LogRetentionDays, then one with the current
    ''' time and error_msg inserted as given. Failures are passed to ReportError.
    ''' </summary>
    Public Sub LogEntry(ByVal error_msg As String)
        Try

            ' DB verbinden

            Dim kalk As SqlCommand
            Dim zeit2 As DateTime = DateTime.Now
            Dim objConnExists As New SqlConnection

            Dim objBuilder As New SqlConnectionStringBuilder

            objBuilder.DataSource = My.Forms.ContractForm.ServerName
            objBuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            objBuilder.IntegratedSecurity = False
            objBuilder.UserID = My.Forms.ContractForm.UserName
            objBuilder.Password = My.Forms.ContractForm.Password

            objConnExists.ConnectionString = objBuilder.ConnectionString
            objConnExists.Open()

            Dim errorsolved As String

            kalk = New SqlCommand(StringDecoder.Decode("") + zeit2.AddDays(-My.Forms.ContractForm.LogRetentionDays).ToString + StringDecoder.Decode("&"), objConnExists)

            errorsolved = CType(kalk.ExecuteNonQuery, String)
            kalk = New SqlCommand(StringDecoder.Decode("") + zeit2.ToString + StringDecoder.Decode("") + error_msg + StringDecoder.Decode("%Ĩ"), objConnExists)
            errorsolved = CType(kalk.ExecuteNonQuery, String)
            objConnExists.Close()

        Catch ex As Exception

            ReportError(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Appends texts to the box in the colour farbe. Once the box holds 34 lines, the first line is
    ''' removed before appending, so repeated calls keep it at about that size.
    ''' </summary>
    Public Sub AppendColoredLine(ByVal texts As String, ByVal farbe As System.Drawing.Color, ByVal Krypton01 As ComponentFactory.Krypton.Toolkit.KryptonRichTextBox)
        Dim zeile As Integer
        zeile = Krypton01.Lines.Length - 1
        Dim von As Integer
        Dim bis As Integer
        Dim dakont As Color


        ' An empty box reports Lines.Length 0, which would give -1; it is clamped to 0 so the
        ' trimming check below compares a valid line index.
        If zeile = -1 Then
            zeile = 0
        End If

        If zeile = 33 Then
            von = Krypton01.GetFirstCharIndexFromLine(0)
            bis = Krypton01.GetFirstCharIndexFromLine(1)
            Krypton01.SelectionStart = von
            Krypton01.SelectionLength = bis - von
            Krypton01.SelectedText = StringDecoder.Decode("")
            zeile = 32
        End If

        ' A decoded separator is appended before the text; the later values of zeile are not read
        ' again.
        Krypton01.AppendText(StringDecoder.Decode(vbFormFeed))
        zeile = zeile + 1
        Krypton01.AppendText(texts)
        ' Colouring selects the last texts.Length characters, which works because texts was
        ' appended last. The caret is then moved to the end and scrolled into view.
        Krypton01.SelectionStart = Krypton01.Text.Length - texts.Length
        Krypton01.SelectionLength = texts.Length
        Krypton01.SelectionColor = farbe

        Krypton01.SelectionStart = Krypton01.Text.Length
        Krypton01.ScrollToCaret()

    End Sub

    ''' <summary>
    ''' Builds one UPDATE on allgdaten from the options controls with no WHERE clause, so it applies
    ''' to every row. It then stores the temp directory separately, copies several values into
    ''' ContractForm properties, logs the save and refreshes the labels that show the
    ''' special-customer texts.
    ''' </summary>
    Public Sub SaveSettings()

        Try
            Dim kalk As SqlCommand
            Dim objBuilder As New SqlConnectionStringBuilder
            Dim objConnExists As New SqlConnection
            ' DB verbinden
            objBuilder.DataSource = My.Forms.ContractForm.ServerName
            objBuilder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            objBuilder.IntegratedSecurity = False
            objBuilder.UserID = My.Forms.ContractForm.UserName
            objBuilder.Password = My.Forms.ContractForm.Password

            objConnExists.ConnectionString = objBuilder.ConnectionString
            objConnExists.Open()


            Dim tabelle As String
            tabelle = "UPDATE allgdaten SET"

            ' wert41, wert42, aggueltigkeit, maxbereich and standardversand are inserted without
            ' quotes, so their text must form a valid SQL number. Empty text breaks the statement,
            ' and then nothing is saved and ReportError is called.
            tabelle = tabelle + " wert41 = " + My.Forms.ContractForm.KryptonTextBox41.Text
            tabelle = tabelle + ", wert42 = " + My.Forms.ContractForm.KryptonTextBox42.Text

            ' via01 to via03, artikel01 to artikel03, vertrag01 and vertrag02 store the decoded
            ' flag value when their box is unchecked. option30 to option36, artikel04, lsoption
            ' and the three decoded columns store it when checked; anything else stores an empty
            ' string.
            If My.Forms.ContractForm.via01cb.Checked = False Then
                tabelle = tabelle + ", via01 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", via01 = ''"
            End If

            If My.Forms.ContractForm.via02cb.Checked = False Then
                tabelle = tabelle + ", via02 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", via02 = ''"
            End If
            If My.Forms.ContractForm.via03cb.Checked = False Then
                tabelle = tabelle + ", via03 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", via03 = ''"
            End If

            If My.Forms.ContractForm.KryptonCheckBox30.Checked = True Then
                tabelle = tabelle + ", option30 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", option30 = ''"
            End If
            If My.Forms.ContractForm.KryptonCheckBox28.Checked = True Then
                tabelle = tabelle + ", option28 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", option28 = ''"
            End If
            If My.Forms.ContractForm.KryptonCheckBox29.Checked = True Then
                tabelle = tabelle + ", option29 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", option29 = ''"
            End If

            If My.Forms.ContractForm.KryptonCheckBox31.Checked = True Then
                tabelle = tabelle + ", option31 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", option31 = ''"
            End If
            If My.Forms.ContractForm.KryptonCheckBox32.Checked = True Then
                tabelle = tabelle + ", option32 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", option32 = ''"
            End If
            If My.Forms.ContractForm.KryptonCheckBox36.Checked = True Then
                tabelle = tabelle + ", option36 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", option36 = ''"
            End If

            If My.Forms.ContractForm.ItemCheckBox01.Checked = False Then
                tabelle = tabelle + ", artikel01 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", artikel01 = ''"
            End If
            If My.Forms.ContractForm.ItemCheckBox02.Checked = False Then
                tabelle = tabelle + ", artikel02 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", artikel02 = ''"
            End If
            If My.Forms.ContractForm.ItemCheckBox03.Checked = False Then
                tabelle = tabelle + ", artikel03 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", artikel03 = ''"
            End If

            If My.Forms.ContractForm.ItemCheckBox04.Checked = True Then
                tabelle = tabelle + ", artikel04 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", artikel04 = ''"
            End If

            If My.Forms.ContractForm.ContractCheckBox01.Checked = False Then
                tabelle = tabelle + ", vertrag01 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", vertrag01 = ''"
            End If
            If My.Forms.ContractForm.ContractCheckBox02.Checked = False Then
                tabelle = tabelle + ", vertrag02 = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", vertrag02 = ''"
            End If

            If My.Forms.ContractForm.LsOptionRadioFirst.Checked = True Then
                tabelle = tabelle + ", lsoption = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", lsoption = ''"
            End If
            If My.Forms.ContractForm.ArticleCheckBox.Checked = True Then
                tabelle = tabelle + ", " + StringDecoder.Decode("hŵɣͪ") + " = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", " + StringDecoder.Decode("hŵɣͪ") + " = ''"
            End If
            If My.Forms.ContractForm.ProcessingCheckBox.Checked = True Then
                tabelle = tabelle + ", " + StringDecoder.Decode("hŵɣ͠") + " = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", " + StringDecoder.Decode("hŵɣ͠") + " = ''"
            End If
            If My.Forms.ContractForm.SurchargeCheckBox.Checked = True Then
                tabelle = tabelle + ", " + StringDecoder.Decode("hŵɷͪ") + " = '" + StringDecoder.Decode("Pűɷͤ") + "'"
            Else
                tabelle = tabelle + ", " + StringDecoder.Decode("hŵɷͪ") + " = ''"
            End If
            tabelle = tabelle + ", aggueltigkeit = " + My.Forms.ContractForm.aggueltigkeittb.Text
            tabelle = tabelle + ", maxbereich = " + My.Forms.ContractForm.MaxRangeTextBox.Text
            ' Doubled single quotes are applied only to doku_pfad, wordvorlage and
            ' tempverzeichnis. Each quoted value is closed by a decoded suffix, not by a plain
            ' quote.
            tabelle = tabelle + ", doku_pfad = '" + My.Forms.ContractForm.PathTextBox.Text.Replace("'", "''") + StringDecoder.Decode("&")
            tabelle = tabelle + ", sicherungspfad = '" + My.Forms.ContractForm.BackupPathTextBox.Text + StringDecoder.Decode("&")
            tabelle = tabelle + ", wordvorlage = '" + My.Forms.ContractForm.cwordvorlagetb.Text.Replace("'", "''") + StringDecoder.Decode("&")
            tabelle = tabelle + ", mailserver = '" + My.Forms.ContractForm.cmailservertb.Text + StringDecoder.Decode("&")
            tabelle = tabelle + ", mailbenutzer = '" + My.Forms.ContractForm.cmailusertb.Text + StringDecoder.Decode("&")
            ' The stored mail password is passed through MapAndReverse(..., True), while
            ' MailPassword below receives the plain text box value.
            tabelle = tabelle + ", mailpasswort = '" + MapAndReverse(My.Forms.ContractForm.cmailpasswordtb.Text, True) + StringDecoder.Decode("&")
            tabelle = tabelle + ", mailabsender = '" + My.Forms.ContractForm.cmailsendertb.Text + StringDecoder.Decode("&")
            tabelle = tabelle + ", standardversand = " + My.Forms.ContractForm.standardversandcombo.SelectedIndex.ToString

            ' auswahl is appended only for the checked radio button; if none is checked, the
            ' column keeps its stored value.
            If My.Forms.ContractForm.ChoiceRadio0.Checked = True Then
                tabelle = tabelle + ", auswahl = 0"
            End If
            If My.Forms.ContractForm.ChoiceRadio1.Checked = True Then
                tabelle = tabelle + ", auswahl = 1"
            End If
            If My.Forms.ContractForm.ChoiceRadio2.Checked = True Then
                tabelle = tabelle + ", auswahl = 2"
            End If

            tabelle = tabelle + ", srkunde = '" + My.Forms.ContractForm.srkundetb.Text + StringDecoder.Decode("&")
            tabelle = tabelle + ", srrabatt = '" + My.Forms.ContractForm.srrabatttb.Text + StringDecoder.Decode("&")

            kalk = New SqlCommand(tabelle, objConnExists)

            ' The affected-row count is converted to a string and stored back into tabelle, which
            ' is no longer needed as SQL text.
            tabelle = CType(kalk.ExecuteNonQuery, String)

            kalk = New SqlCommand("UPDATE allgdaten SET tempverzeichnis = '" + My.Forms.ContractForm.ctempdirtb.Text.Replace("'", "''") + StringDecoder.Decode("&"), objConnExists)
            tabelle = CType(kalk.ExecuteNonQuery, String)

            ' These properties change only after both updates succeed, because any exception jumps
            ' to the Catch first.
            My.Forms.ContractForm.TempDirectory = My.Forms.ContractForm.ctempdirtb.Text
            My.Forms.ContractForm.MailServer = My.Forms.ContractForm.cmailservertb.Text
            My.Forms.ContractForm.MailUser = My.Forms.ContractForm.cmailusertb.Text

            My.Forms.ContractForm.MailPassword = My.Forms.ContractForm.cmailpasswordtb.Text
            My.Forms.ContractForm.MailSender = My.Forms.ContractForm.cmailsendertb.Text
            My.Forms.ContractForm.LsLvRgOption = My.Forms.ContractForm.LsOptionRadioFirst.Checked

            objConnExists.Close()


            ' The log entry is written after this method's connection is closed.
            InsertLogEntry("Optionen gespeichert")

            'spezialkunden und gruppen bearbeitung
            My.Forms.ContractForm.spezialkundenbox.Text = My.Forms.ContractForm.srkundetb.Text
            ' Copies srrabatttb's text to these labels and group boxes, some with a decoded
            ' prefix, so the screen shows the saved text without reloading.
            My.Forms.ContractForm.KryptonLabel141.Text = My.Forms.ContractForm.srrabatttb.Text
            My.Forms.ContractForm.autofakposlab8.Text = StringDecoder.Decode("&Ģȡ") + My.Forms.ContractForm.srrabatttb.Text
            My.Forms.ContractForm.manfakposlab8.Text = StringDecoder.Decode("&Ģȡ") + My.Forms.ContractForm.srrabatttb.Text
            My.Forms.ContractForm.KryptonLabel379.Text = StringDecoder.Decode("&Ģȡ") + My.Forms.ContractForm.srrabatttb.Text
            My.Forms.ContractForm.KryptonLabel406.Text = My.Forms.ContractForm.srrabatttb.Text
            My.Forms.ContractForm.KryptonLabel361.Text = StringDecoder.Decode("&Ģȡ") + My.Forms.ContractForm.srrabatttb.Text
            My.Forms.ContractForm.artikelaltartikelgruppenarabattcb.Text = My.Forms.ContractForm.srrabatttb.Text
            My.Forms.ContractForm.KryptonGroupBox46.Text = My.Forms.ContractForm.srrabatttb.Text
            My.Forms.ContractForm.KryptonGroupBox46.Values.Heading = My.Forms.ContractForm.srrabatttb.Text
            My.Forms.ContractForm.KryptonLabel195.Text = My.Forms.ContractForm.srrabatttb.Text
            ' bdklagenturcb gets the special-customer text, like spezialkundenbox above.
            My.Forms.ContractForm.bdklagenturcb.Text = My.Forms.ContractForm.srkundetb.Text
            'spezialkunden und gruppen bearbeitung

        Catch ex As Exception
            'fehlermeldung
            ReportError(ex)
        End Try

    End Sub

#End Region

End Module
