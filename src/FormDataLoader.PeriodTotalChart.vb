Imports System.Data.SqlClient
Imports System.Math
Partial Friend Module FormDataLoader
    ''' <summary>
    ''' Reads the chart settings kept as name/value rows in [xy] into ContractForm's controls, then
    ''' draws the chart once. Each yes/no row is compared with the same decoded constant.
    ''' SaveSettingsToDatabase writes these rows back. Any exception is passed to ReportError.
    ''' </summary>
    Public Sub LoadSettingsFromDatabase2()
        Try
            Dim vrb As New SqlConnection
            ' The connection is built from the server, database, user and password held on
            ' ContractForm, using SQL authentication. SaveSettingsToDatabase and LoadDocumentGrids
            ' open their connections the same way.
            Dim vsb As New SqlConnectionStringBuilder
            vsb.DataSource = My.Forms.ContractForm.ServerName
            vsb.InitialCatalog = My.Forms.ContractForm.DatabaseName
            vsb.IntegratedSecurity = False
            vsb.UserID = My.Forms.ContractForm.UserName
            vsb.Password = My.Forms.ContractForm.Password
            vrb.ConnectionString = vsb.ConnectionString
            vrb.Open()

            ' AutoRefresh stays False while the controls below are set. It is switched back on
            ' only after the last setting is in place, just before the single DrawDiagram call.
            My.Forms.ContractForm.AutoRefresh = False
            Dim cmd1 = New SqlCommand("SELECT month01 FROM [System] ", vrb)
            Dim v1 As Long = CLng(cmd1.ExecuteScalar)

            ' The two radio buttons form an exclusive pair. Only a match with the decoded constant
            ' selects month mode. Anything else selects year mode, including a missing row, where
            ' ExecuteScalar returns Nothing and VB compares it as an empty string. DrawDiagram
            ' reads this choice to pick monthly or yearly periods.
            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'diagazmonatj'", vrb)
            If cmd1.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                My.Forms.ContractForm.diagazmonatradio.Checked = True
            Else
                My.Forms.ContractForm.diagazjahrradio.Checked = True
            End If

            ' Each on/off flag below follows the same rule: only an exact match with the decoded
            ' constant checks the box, and every other value clears it.
            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'diagazm01'", vrb)
            If cmd1.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                My.Forms.ContractForm.DiagramCheckBox01.Checked = True
            Else
                My.Forms.ContractForm.DiagramCheckBox01.Checked = False
            End If

            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'diagazm02'", vrb)
            If cmd1.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                My.Forms.ContractForm.DiagramCheckBox02.Checked = True
            Else
                My.Forms.ContractForm.DiagramCheckBox02.Checked = False
            End If

            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'diagazd'", vrb)
            If cmd1.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                My.Forms.ContractForm.DiagramAverageCheckBox.Checked = True
            Else
                My.Forms.ContractForm.DiagramAverageCheckBox.Checked = False
            End If

            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'diagazwerte'", vrb)
            If cmd1.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
                My.Forms.ContractForm.diagazwertecb.Checked = True
            Else
                My.Forms.ContractForm.diagazwertecb.Checked = False
            End If

            ' Colours are stored as signed ARGB integers; for example, a stored -16777216 gives
            ' opaque black. The labels' BackColor acts as the colour store that DrawDiagram reads
            ' to build its brushes and pens.
            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'diagazhintergrund'", vrb)
            My.Forms.ContractForm.diagazhintergrundlab.BackColor = Color.FromArgb(CInt(cmd1.ExecuteScalar))

            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'diagazbalken1'", vrb)
            My.Forms.ContractForm.diagazbalken1lab.BackColor = Color.FromArgb(CInt(cmd1.ExecuteScalar))

            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'diagazschrift'", vrb)
            My.Forms.ContractForm.diagazschriftlab.BackColor = Color.FromArgb(CInt(cmd1.ExecuteScalar))

            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'diagazbalken2'", vrb)
            My.Forms.ContractForm.diagazbalken2lab.BackColor = Color.FromArgb(CInt(cmd1.ExecuteScalar))

            ' A NULL start date falls back to a decoded prefix followed by the current year,
            ' parsed by CDate under the current culture. DrawDiagram uses the same prefix as each
            ' year's start in year mode. When the value is not NULL, the query runs a second time
            ' to read it.
            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'dvon'", vrb)
            If Not IsDBNull(cmd1.ExecuteScalar) Then
                My.Forms.ContractForm.diagazvonpicker.Value = CDate(cmd1.ExecuteScalar).Date
            Else
                Dim mjz As String = StringDecoder.Decode("6ĴȪ̳гԯ")
                Dim dtj As Date = CDate(mjz + CStr(DateTime.Now.Year))
                My.Forms.ContractForm.diagazvonpicker.Value = dtj.Date
            End If

            ' The end date works like the start date, but uses the prefix that DrawDiagram takes
            ' as each year's end.
            cmd1 = New SqlCommand("SELECT value FROM [xy] WHERE name = 'dbis'", vrb)
            If Not IsDBNull(cmd1.ExecuteScalar) Then
                My.Forms.ContractForm.diagazbispicker.Value = CDate(cmd1.ExecuteScalar).Date
            Else
                Dim mjz As String = StringDecoder.Decode("5ĴȪ̲аԯ")
                Dim dtj As Date = CDate(mjz + CStr(DateTime.Now.Year))
                My.Forms.ContractForm.diagazbispicker.Value = dtj.Date
            End If
            My.Forms.ContractForm.AutoRefresh = True
            vrb.Close()
            ' DrawDiagram runs after the connection is closed, because it needs only the controls
            ' set above and GetPeriodTotal for the totals.
            DrawDiagram()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Renders a bar chart into a new 780x315 bitmap and shows it in diagazdiagbox. Each period
    ''' between the two pickers becomes one bar, with its total taken from GetPeriodTotal. The mode,
    ''' colours and the average and value options are all read from ContractForm's controls, so
    ''' callers must set those first.
    ''' </summary>
    Public Sub DrawDiagram()
        Dim vstrcr As New Bitmap(780, 315)
        Dim vgr As Graphics = Graphics.FromImage(vstrcr)
        Dim schbrush As New SolidBrush(My.Forms.ContractForm.diagazhintergrundlab.BackColor)
        Dim schbrush1 As New SolidBrush(My.Forms.ContractForm.diagazbalken1lab.BackColor)
        Dim schbrush2 As New SolidBrush(My.Forms.ContractForm.diagazbalken2lab.BackColor)
        Dim smp1 As New Pen(My.Forms.ContractForm.diagazschriftlab.BackColor, 1.0F)
        Dim smp2 As New Pen(My.Forms.ContractForm.diagazschriftlab.BackColor, 0.5F)
        Dim font As New Font("", 7.0F, FontStyle.Regular)
        Dim brush As New SolidBrush(My.Forms.ContractForm.diagazschriftlab.BackColor)
        Dim bbrush As New SolidBrush(My.Forms.ContractForm.diagazhintergrundlab.BackColor)
        ' si counts the periods and indexes wert and wert1 from 1, so index 0 stays unused and at
        ' most 150 periods fit. bgbogbrs tracks the largest total and bgbsumme the running sum.
        Dim si As Integer = 0
        Dim bgbohgs As Decimal = 0
        Dim bgbogbrs As Decimal = 0
        Dim durschxk As Decimal
        Dim schtxt As String = ""
        Dim zwert As Decimal = 0
        Dim zwspscal As Decimal = 0
        Dim wert(150) As Decimal
        Dim wert1(150) As String
        vgr.FillRectangle(schbrush, 0, 0, 780, 315)
        Dim bgbsumme As Decimal = 0

        ' Year mode makes one period per calendar year, from the start picker's year to the end
        ' picker's year inclusive. Each period is bounded by the decoded start and end prefixes
        ' plus the year, and is labelled with the year alone. The pickers' day and month are
        ' ignored here.
        If My.Forms.ContractForm.diagazjahrradio.Checked = True Then
            For vbh As Integer = My.Forms.ContractForm.diagazvonpicker.Value.Year To My.Forms.ContractForm.diagazbispicker.Value.Year
                Dim mitdatum As Date = CDate(StringDecoder.Decode("6ĴȪ̳гԯ") + vbh.ToString)
                Dim enddatum As Date = CDate(StringDecoder.Decode("5ĴȪ̲аԯ") + vbh.ToString)
                zwert = GetPeriodTotal(mitdatum, enddatum)
                bgbsumme = bgbsumme + zwert
                If zwert > bgbogbrs Then bgbogbrs = zwert
                si = si + 1
                wert(si) = zwert
                wert1(si) = vbh.ToString
            Next
        Else
            ' Month mode makes one-month periods counted from the start date. For example, a start
            ' on day 15 gives day 15 to day 14 of the next month, and so on, until a period start
            ' is no longer before the end picker; the last period can run past that end. A start
            ' on day 31 drifts: adding a month clamps to February's last day, and later periods
            ' keep the shorter day. Labels are the month number, a decoded separator and the
            ' year's last two digits.
            Dim vbhd As Date = CDate(My.Forms.ContractForm.diagazvonpicker.Value)
            Do While vbhd < My.Forms.ContractForm.diagazbispicker.Value
                Dim defdatum As Date
                Dim mitdatum As Date = vbhd
                defdatum = vbhd.AddMonths(1)
                Dim enddatum As Date = defdatum.AddDays(-1)
                zwert = GetPeriodTotal(mitdatum, enddatum)
                bgbsumme = bgbsumme + zwert
                If zwert > bgbogbrs Then bgbogbrs = zwert
                si = si + 1
                wert(si) = zwert
                wert1(si) = vbhd.Month.ToString + StringDecoder.Decode(".") + vbhd.Year.ToString.Substring(2, 2)
                vbhd = enddatum.AddDays(1)
            Loop
        End If

        bgbsumme = Round(bgbsumme, 2)

        ' With no periods, si is forced to 1 so the average never divides by zero. The chart then
        ' draws one zero-height bar from wert(1).
        If si = 0 Then si = 1
        Dim bgbdursch As Decimal = Round(bgbsumme / si, 2)
        bgbogbrs = Round(bgbogbrs, 0)

        ' The axis maximum is raised to a round scale with the same number of digits. The first
        ' digit is kept, the second is raised by one, and each further digit becomes one decoded
        ' character. For example, 4730 becomes "48" plus two such characters before CLng. Maxima
        ' below 10 keep their rounded value.
        If bgbogbrs >= 10 Then
            Dim lad As Integer = bgbogbrs.ToString.Length
            schtxt = bgbogbrs.ToString.Substring(0, 1)
            Dim von As Integer = CInt(bgbogbrs.ToString.Substring(1, 1))
            von = von + 1
            schtxt = schtxt + von.ToString
            For xang As Integer = 1 To lad - 2
                schtxt = schtxt + StringDecoder.Decode("1")
            Next
            bgbogbrs = CLng(schtxt)
        End If

        ' A tenth of the scale is the step between the ten labelled ticks.
        zwspscal = bgbogbrs / 10

        bgbohgs = bgbogbrs

        ' When every total is zero, the divisor becomes 1 so the bar-height divisions below stay
        ' defined.
        If bgbohgs = 0 Then bgbohgs = 1

        ' The y axis sits at x=90 and the baseline at y=280. A total equal to bgbohgs is drawn 250
        ' pixels high, reaching y=30, the top tick.
        vgr.DrawLine(smp1, 90, 20, 90, 280)
        vgr.DrawLine(smp1, 86, 280, 760, 280)

        ' The average line is drawn at 280 - average*250/scale. For example, an average of 300 on
        ' a scale of 1000 puts it at y=205.
        If My.Forms.ContractForm.DiagramAverageCheckBox.Checked = True Then
            durschxk = ((bgbdursch * 250) / bgbohgs)
            vgr.DrawLine(smp2, 90.0F, CSng(280 - durschxk), 760.0F, CSng(280 - durschxk))
        End If

        ' Ticks fall at y=30, 55, ..., 255 and are labelled from the scale downward in steps of
        ' zwspscal. This loop uses up bgbogbrs, which is why the bar heights below divide by
        ' bgbohgs instead.
        For xdf As Integer = 0 To 9
            vgr.DrawLine(smp1, 86, 30 + (xdf * 25), 90, 30 + (xdf * 25))
            Dim rec As New Rectangle(0, 6 + (xdf * 25), 80, 30)
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Far
            sf.LineAlignment = StringAlignment.Far
            vgr.DrawString(bgbogbrs.ToString, font, brush, rec, sf)
            vgr.DrawRectangle(Pens.Transparent, rec)
            bgbogbrs = Round(bgbogbrs - zwspscal, 0)
        Next

        ' The baseline label is a decoded constant, drawn right-aligned like the tick labels.
        Dim vec As New Rectangle(0, 256, 80, 30)
        Dim vv As New StringFormat
        vv.Alignment = StringAlignment.Far
        vv.LineAlignment = StringAlignment.Far
        vgr.DrawString(StringDecoder.Decode("1"), font, brush, vec, vv)
        vgr.DrawRectangle(Pens.Transparent, vec)

        If si = 0 Then si = 1
        ' The bar pitch is the 650-pixel plot width, less one pixel per bar, shared among the
        ' bars. For example, 12 bars give CInt(638/12)=53, so bar 1 starts at x=92 and bar 2 at
        ' x=146, each 52 pixels wide.
        Dim bigra As Long = CInt((650 - si) / si)

        For dski As Integer = 1 To si
            durschxk = ((wert(dski) * 250) / bgbohgs)
            Dim rc1 As New RectangleF(91 + dski + ((dski - 1) * bigra), CSng(280 - durschxk), bigra - 1, CSng(durschxk))
            ' Bars below the average use the second bar colour; all others use the first.
            If wert(dski) < bgbdursch Then vgr.FillRectangle(schbrush2, rc1) Else vgr.FillRectangle(schbrush1, rc1)

            ' Period and value labels are drawn only when there are fewer than 20 bars. Each value
            ' label sits just above the baseline, inside its bar, in the background colour.
            If si < 20 Then
                Dim nc1 As New Rectangle(CInt(91 + dski + ((dski - 1) * bigra)), 275, CInt(bigra - 1), 30)
                Dim nv As New StringFormat
                nv.Alignment = StringAlignment.Center
                nv.LineAlignment = StringAlignment.Center
                vgr.DrawString(wert1(dski), font, brush, nc1, nv)
                vgr.DrawRectangle(Pens.Transparent, nc1)
                If My.Forms.ContractForm.diagazwertecb.Checked = True Then
                    Dim z1 As New Rectangle(CInt(91 + dski + ((dski - 1) * bigra)), 260, CInt(bigra - 1), 22)
                    Dim nv1 As New StringFormat
                    nv1.Alignment = StringAlignment.Center
                    nv1.LineAlignment = StringAlignment.Center
                    vgr.DrawString(Round(wert(dski), 0).ToString, font, bbrush, z1, nv1)
                    vgr.DrawRectangle(Pens.Transparent, z1)
                End If
            End If
        Next

        ' The header shows the rounded total of all periods on the left and the rounded average
        ' per period on the right.
        Dim mc1 As New Rectangle(120, 5, 300, 20)
        Dim mv As New StringFormat
        mv.Alignment = StringAlignment.Center
        mv.LineAlignment = StringAlignment.Center
        vgr.DrawString("" + Round(bgbsumme, 0).ToString, font, brush, mc1, mv)
        vgr.DrawRectangle(Pens.Transparent, mc1)

        Dim sc1 As New Rectangle(420, 5, 300, 20)
        Dim sv As New StringFormat
        sv.Alignment = StringAlignment.Center
        sv.LineAlignment = StringAlignment.Center
        vgr.DrawString("" + Round(bgbdursch, 0).ToString, font, brush, sc1, sv)
        vgr.DrawRectangle(Pens.Transparent, sc1)

        ' The finished bitmap becomes diagazdiagbox's image on every call.
        My.Forms.ContractForm.diagazdiagbox.Image = vstrcr
    End Sub

    ''' <summary>
    ''' Writes the mode and on/off flags back to [xy] as 'Ja' or 'Nein', and the two picker dates as
    ''' text. It only updates existing rows, so a name without a row is not created. Colours are not
    ''' written here.
    ''' </summary>
    Public Sub SaveSettingsToDatabase()
        Try
            Dim vrb As New SqlConnection
            Dim vsb As New SqlConnectionStringBuilder
            Dim db As String = ""
            vsb.DataSource = My.Forms.ContractForm.ServerName
            vsb.InitialCatalog = My.Forms.ContractForm.DatabaseName
            vsb.IntegratedSecurity = False
            vsb.UserID = My.Forms.ContractForm.UserName
            vsb.Password = My.Forms.ContractForm.Password
            vrb.ConnectionString = vsb.ConnectionString
            vrb.Open()

            If My.Forms.ContractForm.diagazmonatradio.Checked = True Then
                db = "UPDATE [xy] SET [value] = 'Ja' WHERE name = 'diagazmonatj'"
            Else
                db = "UPDATE [xy] SET [value] = 'Nein' WHERE name = 'diagazmonatj'"
            End If
            Dim cmd1 = New SqlCommand(db, vrb)
            db = CStr(cmd1.ExecuteNonQuery)

            If My.Forms.ContractForm.DiagramAverageCheckBox.Checked = True Then
                db = "UPDATE [xy] SET [value] = 'Ja' WHERE name = 'diagazd'"
            Else
                db = "UPDATE [xy] SET [value] = 'Nein' WHERE name = 'diagazd'"
            End If
            cmd1 = New SqlCommand(db, vrb)
            db = CStr(cmd1.ExecuteNonQuery)

            If My.Forms.ContractForm.diagazwertecb.Checked = True Then
                db = "UPDATE [xy] SET [value] = 'Ja' WHERE name = 'diagazwerte'"
            Else
                db = "UPDATE [xy] SET [value] = 'Nein' WHERE name = 'diagazwerte'"
            End If
            cmd1 = New SqlCommand(db, vrb)
            db = CStr(cmd1.ExecuteNonQuery)

            If My.Forms.ContractForm.DiagramCheckBox01.Checked = True Then
                db = "UPDATE [xy] SET [value] = 'Ja' WHERE name = 'diagazm01'"
            Else
                db = "UPDATE [xy] SET [value] = 'Nein' WHERE name = 'diagazm01'"
            End If
            cmd1 = New SqlCommand(db, vrb)
            db = CStr(cmd1.ExecuteNonQuery)

            If My.Forms.ContractForm.DiagramCheckBox02.Checked = True Then
                db = "UPDATE [xy] SET [value] = 'Ja' WHERE name = 'diagazm02'"
            Else
                db = "UPDATE [xy] SET [value] = 'Nein' WHERE name = 'diagazm02'"
            End If
            cmd1 = New SqlCommand(db, vrb)
            db = CStr(cmd1.ExecuteNonQuery)

            ' The stored date is the first 10 characters of the picker value formatted in the
            ' current culture. LoadSettingsFromDatabase2 parses it back with CDate, so both sides
            ' rely on that culture placing the whole date in those characters.
            db = "UPDATE [xy] SET [value] = @value WHERE name = 'dvon'"
            cmd1 = New SqlCommand(db, vrb)
            cmd1.Parameters.AddWithValue("@value", My.Forms.ContractForm.diagazvonpicker.Value.ToString.Substring(0, 10))
            db = CStr(cmd1.ExecuteNonQuery)
            db = "UPDATE [xy] SET [value] = @value WHERE name = 'dbis'"
            cmd1 = New SqlCommand(db, vrb)
            cmd1.Parameters.AddWithValue("@value", My.Forms.ContractForm.diagazbispicker.Value.ToString.Substring(0, 10))
            db = CStr(cmd1.ExecuteNonQuery)
            vrb.Close()

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

End Module
