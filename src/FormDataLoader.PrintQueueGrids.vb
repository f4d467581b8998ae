Imports System.Math
Imports System.Data.SqlClient
Partial Friend Module FormDataLoader
#Region "Versandliste"
   
    ''' <summary>
    ''' Refreshes the shipping and print-queue tabs from [dbo].[rechnung]. Tab titles get counts of
    ''' open rows per geschaeft value. One grid per value is refilled with rows where versandfertig
    ''' is 'false', bezahlt is '0' and bezahltebox is 'Ne'. The method also resets three printed
    ''' flags and their button icons, and calls RefreshGridFromDatabase midway. Any exception goes
    ''' to ReportError.
    ''' </summary>
    Public Sub LoadDocumentGrids()
        Try
            Dim ds As New SqlConnectionStringBuilder
            Dim cnStr As New SqlConnection
            Dim command As SqlCommand
            Dim reader As SqlDataReader
            Dim rechnungsnummer As String = ("")
            Dim rechnungsdatum As String = ("")
            ds.DataSource = My.Forms.ContractForm.ServerName
            ds.IntegratedSecurity = False
            ds.InitialCatalog = My.Forms.ContractForm.DatabaseName
            ds.UserID = My.Forms.ContractForm.UserName
            ds.Password = My.Forms.ContractForm.Password
            cnStr.ConnectionString = ds.ConnectionString
            cnStr.Open()
            ' Each count uses the same filter as the matching grid query below, so a tab title
            ' shows how many rows that grid loads. For GS-Register, the count is taken before the
            ' pass that removes rows from that grid.
            command = New SqlCommand("SELECT count(*) FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and geschaeft = 'Büromaterial' and bezahltebox = 'Ne'", cnStr)
            My.Forms.ContractForm.KryptonPage29.Text = ("Büromaterial - ") + CStr(command.ExecuteScalar()) + (" Lieferungen\")
            command = New SqlCommand("SELECT count(*) FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and geschaeft = 'Etiketten' and bezahltebox = 'Ne'", cnStr)
            My.Forms.ContractForm.KryptonPage30.Text = ("Etiketten - ") + CStr(command.ExecuteScalar()) + (" Lieferungen\")
            command = New SqlCommand("SELECT count(*) FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and geschaeft = 'Bundzettel' and bezahltebox = 'Ne'", cnStr)
            My.Forms.ContractForm.etikettenpage.Text = ("Bundzettel - ") + CStr(command.ExecuteScalar()) + (" Lieferungen\")
            command = New SqlCommand("SELECT count(*) FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and geschaeft = 'GS3-P und 5-L' and bezahltebox = 'Ne'", cnStr)
            My.Forms.ContractForm.KryptonPage47.Text = ("GS3-P und 5-L - ") + CStr(command.ExecuteScalar()) + (" Lieferungen\")
            command = New SqlCommand("SELECT count(*) FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and geschaeft = 'GS-Register' and bezahltebox = 'Ne'", cnStr)
            My.Forms.ContractForm.mahnungspage.Text = ("GS-Register - ") + CStr(command.ExecuteScalar()) + (" Lieferungen\")
            command = New SqlCommand("SELECT count(*) FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and geschaeft = 'Klarsichthüllen' and bezahltebox = 'Ne'", cnStr)
            My.Forms.ContractForm.KryptonPage17.Text = ("Klarsichthüllen - ") + CStr(command.ExecuteScalar()) + (" Lieferungen\")
            command = New SqlCommand("SELECT count(*) FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and geschaeft = 'Laufzettel' and bezahltebox = 'Ne'", cnStr)
            My.Forms.ContractForm.KryptonPage59.Text = ("Laufzettel - ") + CStr(command.ExecuteScalar()) + (" Lieferungen\")
            command = New SqlCommand("SELECT count(*) FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and geschaeft = 'Preislisten' and bezahltebox = 'Ne'", cnStr)
            My.Forms.ContractForm.KryptonPage62.Text = ("Preislisten - ") + CStr(command.ExecuteScalar()) + (" Lieferungen\")
            command = New SqlCommand("SELECT count(*) FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and geschaeft = 'Vario-Flex' and bezahltebox = 'Ne'", cnStr)
            My.Forms.ContractForm.KryptonPage58.Text = ("Vario-Flex - ") + CStr(command.ExecuteScalar()) + (" Lieferungen\")

            ' Each grid is cleared before it is refilled, so repeated calls never duplicate rows.
            ' The columns are the customer; an address joined from strasse, plz, ort and telefon
            ' with decoded separators; and ps.
            My.Forms.ContractForm.versandlistengrid.Rows.Clear()
            command = New SqlCommand("SELECT * FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'Büromaterial'", cnStr)
            reader = command.ExecuteReader()
            While reader.Read()
                My.Forms.ContractForm.versandlistengrid.Rows.Add(reader("Kunde").ToString, reader("strasse") + StringDecoder.Decode("!") + reader("plz") + StringDecoder.Decode(".ġ") + reader("ort") + StringDecoder.Decode(".ġ") + reader("telefon"), reader("ps"))
            End While
            reader.Close()

            My.Forms.ContractForm.etikettengrid.Rows.Clear()
            command = New SqlCommand("SELECT * FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'Etiketten'", cnStr)
            reader = command.ExecuteReader()
            While reader.Read()
                My.Forms.ContractForm.etikettengrid.Rows.Add(reader("Kunde").ToString, reader("strasse") + StringDecoder.Decode("!") + reader("plz") + StringDecoder.Decode(".ġ") + reader("ort") + StringDecoder.Decode(".ġ") + reader("telefon"), reader("ps"))
            End While
            reader.Close()

            My.Forms.ContractForm.bundzettelgrid.Rows.Clear()
            command = New SqlCommand("SELECT * FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'Bundzettel'", cnStr)
            reader = command.ExecuteReader()
            While reader.Read()
                My.Forms.ContractForm.bundzettelgrid.Rows.Add(reader("Kunde").ToString, reader("strasse") + StringDecoder.Decode("!") + reader("plz") + StringDecoder.Decode(".ġ") + reader("ort") + StringDecoder.Decode(".ġ") + reader("telefon"), reader("ps"))
            End While
            reader.Close()


            'druckbereich
            command = New SqlCommand("SELECT count(*) FROM [dbo].[rechnung] where geschaeft = 'Bundzettel' and bezahlt = '0'", cnStr)
            My.Forms.ContractForm.bundexemplarebox.Text = CStr(command.ExecuteScalar())

            RefreshGridFromDatabase()


            ' A reload clears the three printed flags and puts the printer icon back on their
            ' buttons, marking the freshly loaded lists as not yet printed.
            My.Forms.ContractForm.BarcodeLabelsPrinted = False
            My.Forms.ContractForm.ReceiptSlipsPrinted = False
            My.Forms.ContractForm.ReceiptListPrinted = False
            My.Forms.ContractForm.KryptonButton47.Values.Image = App.Resources.Resources2.printer
            My.Forms.ContractForm.KryptonButton62.Values.Image = App.Resources.Resources2.printer
            My.Forms.ContractForm.KryptonButton63.Values.Image = App.Resources.Resources2.printer
            My.Forms.ContractForm.rechnungsdruckgrid.Rows.Clear()
            command = New SqlCommand("SELECT * FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'GS3-P und 5-L'", cnStr)
            reader = command.ExecuteReader()
            While reader.Read()
                ' The document number is built as rechnungsjahr + ps + the padded rechnungsnummer.
                ' The number is padded on the left with "1" to five characters. When ps adds only
                ' one character, one more "1" is put in front. For example, number 42, ps 7 and
                ' year 24 give 42 → 11142 → 711142 → 1711142 → 241711142.
                rechnungsnummer = CStr(reader("rechnungsnummer"))
                While rechnungsnummer.Length < 5
                    rechnungsnummer = ("1") + rechnungsnummer
                End While
                rechnungsnummer = CStr(reader("ps")) + rechnungsnummer
                If rechnungsnummer.Length = 6 Then
                    rechnungsnummer = ("1") + rechnungsnummer
                End If
                rechnungsnummer = CStr(reader("rechnungsjahr")) + rechnungsnummer
                ' The timestamp text joins tag, monat, jahr, one further column, stunden and
                ' minuten with decoded separators. CStr wraps the whole object concatenation.
                rechnungsdatum = CStr(reader("tag") + StringDecoder.Decode(".ġ") + reader("monat") + StringDecoder.Decode(".ġ") + reader("jahr") + StringDecoder.Decode(".ġ") + reader("oũɻ") + StringDecoder.Decode(",") + reader("stunden") + StringDecoder.Decode("!") + reader("minuten"))
                ' The last column is the customer's balance from CalculateBalance, keyed by Kunde
                ' converted to Long and rounded to two places. Kunde must therefore hold a number.
                My.Forms.ContractForm.rechnungsdruckgrid.Rows.Add(reader("Kunde").ToString, rechnungsnummer, reader("ps"), rechnungsdatum, CDbl(Round(CalculateBalance(CLng(reader("Kunde"))), 2)))
            End While
            reader.Close()

            My.Forms.ContractForm.mahnungsdruckgrid.Rows.Clear()
            command = New SqlCommand("SELECT * FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'GS-Register'", cnStr)
            reader = command.ExecuteReader()
            While reader.Read()
                ' The number and timestamp are built the same way as for the GS3-P und 5-L grid.
                ' This grid adds mahnstufe as a sixth column, which the pass below reads.
                rechnungsnummer = CStr(reader("rechnungsnummer"))
                While rechnungsnummer.Length < 5
                    rechnungsnummer = ("1") + rechnungsnummer
                End While
                rechnungsnummer = CStr(reader("ps")) + rechnungsnummer
                If rechnungsnummer.Length = 6 Then
                    rechnungsnummer = ("1") + rechnungsnummer
                End If
                rechnungsnummer = CStr(reader("rechnungsjahr")) + rechnungsnummer
                rechnungsdatum = CStr(reader("tag") + StringDecoder.Decode(".ġ") + reader("monat") + StringDecoder.Decode(".ġ") + reader("jahr") + StringDecoder.Decode(".ġ") + reader("oũɻ") + StringDecoder.Decode(",") + reader("stunden") + StringDecoder.Decode("!") + reader("minuten"))
                My.Forms.ContractForm.mahnungsdruckgrid.Rows.Add(reader("Kunde").ToString, rechnungsnummer, reader("ps"), rechnungsdatum, CDbl(Round(CalculateBalance(CLng(reader("Kunde"))), 2)), CDbl(reader("mahnstufe")))
            End While
            reader.Close()
            ' Rows whose mahnstufe is 0 or 3 set their versandliste entry to 'fertig versandt' and
            ' are removed from the grid. The entry is matched on Rechnungsnummer against the Kunde
            ' cell. The rows are copied to a list first, so removing them does not disturb the
            ' enumeration. The reader is already closed, so these UPDATEs can run on the same
            ' connection.
            For Each row As DataGridViewRow In My.Forms.ContractForm.mahnungsdruckgrid.Rows.Cast(Of DataGridViewRow)().ToList()
                If CInt(row.Cells(5).Value) = 0 Or CInt(row.Cells(5).Value) = 3 Then
                    command = New SqlCommand("UPDATE versandliste SET versandstatus = 'fertig versandt' WHERE Rechnungsnummer = " + row.Cells(0).Value.ToString, cnStr)
                    Dim res As String = CStr(command.ExecuteNonQuery())
                    My.Forms.ContractForm.mahnungsdruckgrid.Rows.Remove(row)
                End If
            Next

            ' The remaining four grids show the customer, Kunde again as a number, ps and the
            ' timestamp, with no balance column. They are filled in the same order as their tab
            ' counts above.
            My.Forms.ContractForm.lieferscheindruckgrid.Rows.Clear()
            command = New SqlCommand("SELECT * FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'Klarsichthüllen'", cnStr)
            reader = command.ExecuteReader()
            While reader.Read()
                rechnungsdatum = CStr(reader("tag") + StringDecoder.Decode(".ġ") + reader("monat") + StringDecoder.Decode(".ġ") + reader("jahr") + StringDecoder.Decode(".ġ") + reader("oũɻ") + StringDecoder.Decode(",") + reader("stunden") + StringDecoder.Decode("!") + reader("minuten"))
                My.Forms.ContractForm.lieferscheindruckgrid.Rows.Add(reader("Kunde").ToString, CDbl(reader("Kunde")), reader("ps"), rechnungsdatum)
            End While
            reader.Close()

            My.Forms.ContractForm.auftragsdruckgrid.Rows.Clear()
            command = New SqlCommand("SELECT * FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'Laufzettel'", cnStr)
            reader = command.ExecuteReader()
            While reader.Read()
                rechnungsdatum = CStr(reader("tag") + StringDecoder.Decode(".ġ") + reader("monat") + StringDecoder.Decode(".ġ") + reader("jahr") + StringDecoder.Decode(".ġ") + reader("oũɻ") + StringDecoder.Decode(",") + reader("stunden") + StringDecoder.Decode("!") + reader("minuten"))
                My.Forms.ContractForm.auftragsdruckgrid.Rows.Add(reader("Kunde").ToString, CDbl(reader("Kunde")), reader("ps"), rechnungsdatum)
            End While
            reader.Close()


            My.Forms.ContractForm.agkdruckgrid.Rows.Clear()
            command = New SqlCommand("SELECT * FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'Preislisten'", cnStr)
            reader = command.ExecuteReader()
            While reader.Read()
                rechnungsdatum = CStr(reader("tag") + StringDecoder.Decode(".ġ") + reader("monat") + StringDecoder.Decode(".ġ") + reader("jahr") + StringDecoder.Decode(".ġ") + reader("oũɻ") + StringDecoder.Decode(",") + reader("stunden") + StringDecoder.Decode("!") + reader("minuten"))
                My.Forms.ContractForm.agkdruckgrid.Rows.Add(reader("Kunde").ToString, CDbl(reader("Kunde")), reader("ps"), rechnungsdatum)
            End While
            reader.Close()

            My.Forms.ContractForm.agvdruckgrid.Rows.Clear()
            command = New SqlCommand("SELECT * FROM [dbo].[rechnung] where versandfertig = 'false' and bezahlt = '0' and bezahltebox = 'Ne' and geschaeft = 'Vario-Flex'", cnStr)
            reader = command.ExecuteReader()
            While reader.Read()
                rechnungsdatum = CStr(reader("tag") + StringDecoder.Decode(".ġ") + reader("monat") + StringDecoder.Decode(".ġ") + reader("jahr") + StringDecoder.Decode(".ġ") + reader("oũɻ") + StringDecoder.Decode(",") + reader("stunden") + StringDecoder.Decode("!") + reader("minuten"))
                My.Forms.ContractForm.agvdruckgrid.Rows.Add(reader("Kunde").ToString, CDbl(reader("Kunde")), reader("ps"), rechnungsdatum)
            End While
            reader.Close()


            ' The connection is closed after the last reader, and only once every grid has been
            ' filled.
            cnStr.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub


#End Region
End Module
