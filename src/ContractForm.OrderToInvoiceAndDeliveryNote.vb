Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Runs only after the user answers Yes. It then reads on cn1 and writes on cn2, because an open
   ''' SqlDataReader keeps its connection busy and this builder never enables
   ''' MultipleActiveResultSets. Per selected order, it inserts Lieferscheine rows from Bestellungen
   ''' and then Lieferscheinpos rows from Bestellpos. No transaction wraps these statements, so
   ''' every insert commits as soon as it runs.
   ''' </summary>
   Private Sub ProcessSelectedOrders(ByVal as_ As System.Object, ByVal by As System.EventArgs) Handles abrgerzeugenbutton.Click
      ' The search box is reset before the question is asked, so it is cleared even when the user
      ' answers No.
      FormDataLoader.ResetSearchBox()
      If KryptonMessageBox.Show("Lieferscheine und Rechnungen aus den Bestellungen erzeugen?", "Achtung!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
         Dim r1 As Long
         Dim com, com2 As SqlClient.SqlCommand
         Dim csb As SqlClient.SqlConnectionStringBuilder
         Dim sqlstring As String
         Dim cn1, cn2 As SqlClient.SqlConnection
         Dim dr As SqlClient.SqlDataReader
         Try
            cn1 = New SqlClient.SqlConnection
            cn2 = New SqlClient.SqlConnection
            csb = New SqlClient.SqlConnectionStringBuilder
            csb.DataSource = ServerName
            csb.InitialCatalog = DatabaseName
            ' With IntegratedSecurity off, the connection logs in with UserName and Password
            ' instead of the Windows account.
            csb.IntegratedSecurity = False
            csb.UserID = UserName
            csb.Password = Password

            cn1.ConnectionString = csb.ConnectionString
            cn1.Open()

            ' Inserts run on this second connection while readers on cn1 are still open over
            ' Bestellungen and Bestellpos.
            cn2.ConnectionString = csb.ConnectionString
            cn2.Open()


            com = New SqlClient.SqlCommand("SELECT * FROM BestellZusatzDaten", cn1)
            dr = com.ExecuteReader
            Dim Liefertermin As Date
            Dim Rechnungstermin As Date
            Dim Status As Date
            Dim Standardtermin As Date
            ' Each pass overwrites all four dates, so only the last BestellZusatzDaten row decides
            ' them. With an empty table they keep the Date default value. Every column is used as
            ' a number of days added to today.
            While dr.Read
               ' Example: Terminbestätigtam 2 and Lieferfrist 5 put Liefertermin seven days after
               ' today. Standardtermin adds OrderGesendetam on top of that sum.
               Liefertermin = Date.Now.Date.AddDays(dr("Terminbestätigtam") + dr("Lieferfrist"))
               Status = Date.Now.Date.AddDays(dr("Status"))
               Rechnungstermin = Date.Now.Date.AddDays(dr("OrderGesendetam") + dr("Rechnungdatum"))
               Standardtermin = Date.Now.Date.AddDays(dr("OrderGesendetam") + dr("Terminbestätigtam") + dr("Lieferfrist"))
            End While
            ' This reader must be closed before cn1 can run the Bestellungen query below.
            dr.Close()
            ' Cell 0 of each selected row is converted to the order ID. A value that cannot become
            ' a Long throws into the Catch, and orders handled before it stay written.
            For Each row As DataGridViewRow In auftragsgrid.SelectedRows
               Dim bestellnummer As Long = row.Cells(0).Value
               ' Because bestellnummer is a Long, only digits are concatenated into this SQL text.
               com = New SqlClient.SqlCommand("SELECT * FROM Bestellungen Where ID=" & bestellnummer.ToString, cn1)
               dr = com.ExecuteReader
               Dim neuelnr As Long
               While dr.Read
                  ' The order's LFNummer is kept in neuelnr and later becomes LieferscheinID for
                  ' every position of this order.
                  neuelnr = dr("LFNummer")
                  sqlstring = "INSERT INTO Lieferscheine(BestellID,ErzeugtAm,LFNummer,Lieferdatum,Rechnungdatum,Status,Bezahltam) VALUES("
                  sqlstring &= "@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9)"
                  ' CreateCommand binds these ten values in order to @p0 through @p9. Each
                  ' Date.ToString is cut to its first ten characters. That is exactly the date
                  ' part only where the current culture's short date is ten characters long;
                  ' shorter formats let part of the time slip in. The second value joins neuelnr,
                  ' year and month without zero padding, so LFNummer 42 in month 3 gives
                  ' "42-<year>-3".
                  com2 = CreateCommand(sqlstring, cn2, _
                     Date.Now.ToString.Substring(0, 10), _
                     neuelnr & "-" & Date.Now.Year.ToString & "-" & Date.Now.Month.ToString, _
                     Status.ToString.Substring(0, 10), _
                     Liefertermin.ToString.Substring(0, 10), _
                     Rechnungstermin.ToString.Substring(0, 10), _
                     Standardtermin.ToString.Substring(0, 10), _
                     Date.Now.ToString.Substring(0, 10), _
                     bestellnummer.ToString, _
                     FormDataLoader.ReplaceDashesWithSlash(dr("LFNummer")) & "-" & CStr(dr("Lieferartikel")) & "-", _
                     bestellnummer.ToString)
                  sqlstring = com2.ExecuteNonQuery
                  ' @@IDENTITY is scoped to cn2's session, so it returns the identity produced by
                  ' the insert just run on cn2, or by a trigger it fired. If an order has several
                  ' rows, r1 ends up holding the last one.
                  com2 = New SqlClient.SqlCommand("SELECT @@IDENTITY", cn2)
                  r1 = com2.ExecuteScalar
               End While
               dr.Close()
               ' This reader is opened only after the Bestellungen reader is closed, keeping one
               ' open reader on cn1 at a time.
               com = New SqlClient.SqlCommand("SELECT * FROM Bestellpos Where BestellungID=" & bestellnummer.ToString, cn1)
               dr = com.ExecuteReader
               While dr.Read
                  Dim art As Long
                  ' The Long returned for the position's Artikelnummer becomes the ArtikelID value
                  ' bound to @p1.
                  art = FormDataLoader.ExecuteScalarLong(dr("Artikelnummer"))

                  sqlstring = "INSERT INTO Lieferscheinpos(LieferscheinID,ArtikelID,Bezeichnung,Zusatz1,Zusatz2,Menge,EK_Preis,EK_SUMME,VK_Preis,VK_Summe,Gewicht,Steuer,MwSt,I_Bestellt) VALUES("
                  sqlstring &= "@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11)"
                  ' These twelve values fill @p0 to @p11 in order. Description and all money and
                  ' weight fields are converted to text and passed through ReplaceDashesWithSlash.
                  ' SQL Server then converts the bound strings to the column types when it
                  ' executes.
                  com2 = CreateCommand(sqlstring, cn2, _
                     neuelnr.ToString, _
                     art.ToString, _
                     FormDataLoader.ReplaceDashesWithSlash(dr("Bezeichnung").ToString()), _
                     dr("Zusatz1").ToString(), _
                     dr("Zusatz2").ToString(), _
                     dr("Menge").ToString(), _
                     FormDataLoader.ReplaceDashesWithSlash(dr("EK_Preis").ToString()), _
                     FormDataLoader.ReplaceDashesWithSlash(dr("EK_SUMME").ToString()), _
                     FormDataLoader.ReplaceDashesWithSlash(dr("VK_Preis").ToString()), _
                     FormDataLoader.ReplaceDashesWithSlash(dr("VK_SUMME").ToString()), _
                     FormDataLoader.ReplaceDashesWithSlash(dr("Gewicht").ToString()), _
                     r1.ToString)
                  sqlstring = com2.ExecuteNonQuery

               End While
               dr.Close()

            Next
            ' Connections are closed here only when every statement succeeded.
            cn2.Close()
            cn1.Close()

            ' The count comes from the current selection, so one selected order gets the singular
            ' message and any other count gets the number of orders.
            If auftragsgrid.SelectedRows.Count = 1 Then
               KryptonMessageBox.Show("Bestellung wurde verarbeitet.", "Achtung!", MessageBoxButtons.OK)
            Else : KryptonMessageBox.Show(auftragsgrid.SelectedRows.Count.ToString & " Bestellungen wurden verarbeitet.", "Achtung!", MessageBoxButtons.OK)
            End If


            ' The order grid is reloaded before the ribbon counts, so both show the rows just
            ' created.
            FormDataLoader.LoadOrderGrid()
            FormDataLoader.RefreshRibbonCounts()
         Catch ex As Exception
            ' Any exception, from opening a connection to the grid reload, lands here. Rows
            ' inserted before it remain in the database.
            FormDataLoader.ReportError(ex)
         End Try
      End If

   End Sub

   ''' <summary>
   ''' Runs after the user answers Yes. For each selected order it makes two passes over that
   ''' order's Lieferscheine on cn1. The first pass inserts a numbered Rechnungen row per delivery
   ''' note. The second pass inserts a further Rechnungen row per note that carries the note's dates
   ''' and the last identity from the first pass.
   ''' </summary>
   Private Sub ArchiveSelectedOrders(ByVal as_ As System.Object, ByVal by As System.EventArgs) Handles ablserzeugenbutton.Click
      FormDataLoader.ResetSearchBox()
      If KryptonMessageBox.Show("Rechnungen aus den Lieferscheinen erzeugen?", "Achtung!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
         Dim r2 As Long
         Dim com, com2 As SqlClient.SqlCommand
         Dim csb As SqlClient.SqlConnectionStringBuilder
         Dim sqlstring As String
         Dim cn1, cn2 As SqlClient.SqlConnection
         Dim dr As SqlClient.SqlDataReader
         Dim id As Long
         Dim truerid As Long
         Try
            cn1 = New SqlClient.SqlConnection
            cn2 = New SqlClient.SqlConnection
            csb = New SqlClient.SqlConnectionStringBuilder
            csb.DataSource = ServerName
            csb.InitialCatalog = DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = UserName
            csb.Password = Password

            cn1.ConnectionString = csb.ConnectionString
            cn1.Open()

            cn2.ConnectionString = csb.ConnectionString
            cn2.Open()


            ' ExecuteScalar returns the first column of the first RechnungZusatzDaten row. An
            ' empty table yields Nothing, which becomes 0 in id, so the RechnungNummern branch
            ' below is skipped.
            com = New SqlClient.SqlCommand("SELECT * FROM RechnungZusatzDaten", cn1)
            id = com.ExecuteScalar

            For Each row As DataGridViewRow In auftragsgrid.SelectedRows
               Dim bestellnummer As Long = row.Cells(0).Value
               com = New SqlClient.SqlCommand("SELECT * FROM Lieferscheine Where BestellID=" & bestellnummer.ToString, cn1)
               dr = com.ExecuteReader
               While dr.Read
                  ' Looks up RechnungNummern by the note's LFNummer text. With no match, r2
                  ' becomes 0 and that 0 is still written as the Nummer.
                  com2 = CreateCommand("SELECT * FROM RechnungNummern Where NK_Label=@p0", cn2, dr("LFNummer").ToString)
                  r2 = com2.ExecuteScalar
                  sqlstring = "INSERT INTO Rechnungen(ErzeugtAm,Nummer) VALUES("
                  ' The date is cut to ten characters in the same way as in ProcessSelectedOrders.
                  ' r2 is concatenated into the literal as text.
                  sqlstring &= "'" & Date.Now.ToString.Substring(0, 10) & "','" & r2 & "')"
                  com2 = New SqlClient.SqlCommand(sqlstring, cn2)
                  sqlstring = com2.ExecuteNonQuery
                  com2 = New SqlClient.SqlCommand("SELECT @@IDENTITY", cn2)
                  ' truerid keeps the Rechnungen identity from this session on cn2. After the loop
                  ' it holds the value from the order's last delivery note.
                  truerid = com2.ExecuteScalar
                  ' Only when the first RechnungZusatzDaten value equals 2 is a RechnungNummern
                  ' row labelled with truerid added and then its ID raised by one. Example:
                  ' truerid 17 inserts NK_Label '17', and the UPDATE then matches NK_Label = 17.
                  If id = 2 Then
                     com2 = New SqlClient.SqlCommand("INSERT INTO RechnungNummern(LastUsed,NK_Label) VALUES('" & Date.Now.ToString.Substring(0, 10) & "','" & truerid.ToString & "')", cn2)
                     sqlstring = com2.ExecuteNonQuery
                     com2 = New SqlClient.SqlCommand("UPDATE RechnungNummern set ID= ID+1 Where NK_Label=" & truerid.ToString, cn2)
                     sqlstring = com2.ExecuteNonQuery

                  End If
               End While
               dr.Close()
               ' The first reader has already been read to the end and closed, so a new query is
               ' needed to walk the same delivery notes again.
               com = New SqlClient.SqlCommand("SELECT * FROM Lieferscheine Where BestellID=" & bestellnummer.ToString, cn1)
               dr = com.ExecuteReader
               While dr.Read
                  sqlstring = "INSERT INTO Rechnungen(LieferdatumsLFNr,RechnungsID,ErzeugtAm,Nummer,VerweisLFNr,Lieferdatum,Rechnungdatum,Standardtermin,Bezahltam,Status) VALUES(@p0,@p1,@p2,@p3,@p4,@p5)"
                  ' Six values fill @p0 to @p5 in order: slash-converted LFNummer, the three dates
                  ' as text, the order number and truerid.
                  com2 = CreateCommand(sqlstring, cn2, _
                     FormDataLoader.ReplaceDashesWithSlash(dr("LFNummer").ToString), _
                     dr("Lieferdatum").ToString, _
                     dr("Rechnungdatum").ToString, _
                     dr("Standardtermin").ToString, _
                     CStr(bestellnummer), _
                     CStr(truerid))
                  sqlstring = com2.ExecuteNonQuery
               End While
               dr.Close()
            Next
            cn2.Close()
            cn1.Close()

            ' The message reports the number of selected orders, singular for exactly one.
            If auftragsgrid.SelectedRows.Count = 1 Then
               KryptonMessageBox.Show("Lieferschein wurde verarbeitet.", "Achtung!", MessageBoxButtons.OK)
            Else : KryptonMessageBox.Show(auftragsgrid.SelectedRows.Count.ToString & " Lieferscheine wurden verarbeitet.", "Achtung!", MessageBoxButtons.OK)
            End If
            ' Counts, order grid and delivery-note list are all reloaded, because this pass
            ' changed both invoices and orders.
            FormDataLoader.RefreshRibbonCounts()
            FormDataLoader.LoadOrderGrid()
            FormDataLoader.LoadDeliveryNotes()
         Catch ex As Exception
            FormDataLoader.ReportError(ex)
         End Try
      End If
   End Sub

   ''' <summary>
   ''' VB's And evaluates all three conditions every time. The feature check therefore runs even
   ''' when the click lands on the header or the grid is empty.
   ''' </summary>
   Private Sub PositionsGridMouseDown(ByVal as_ As Object, ByVal by As MouseEventArgs) Handles abposgrid.MouseDoubleClick
      If by.Y > abposgrid.ColumnHeadersHeight And abposgrid.RowCount > 0 And FormDataLoader.IsFeatureBitSet(BatchId, 6) = True Then
         ' Index 6 refers to the seventh entry of the SelectedCells collection, not to a column of
         ' a particular row.
         If abposgrid.SelectedCells(6).Value.ToString <> "" Then

            Dim bestellnummer As String
            bestellnummer = abposgrid.SelectedCells(6).Value.ToString
            ' Drops the first character before conversion, so "B123" gives 123. If the rest is not
            ' numeric, CLng throws, and this handler has no Try around it.
            bestellnummer = bestellnummer.Substring(1, bestellnummer.Length - 1)
            ' The navigator switches to agkpage only when that page is visible; the inner
            ' navigator always moves to KryptonPage60.
            If agkpage.Visible = True Then KryptonNavigator9.SelectedPage = agkpage
            KryptonNavigator18.SelectedPage = KryptonPage60
            FormDataLoader.LoadOrderAndSelectRow(CLng(bestellnummer))

         End If
      End If
   End Sub

   ''' <summary>
   ''' This handler and the four below all reload invoices, from two date pickers and three check
   ''' boxes, and only while AutoRefresh is True. Setting AutoRefresh to False therefore lets these
   ''' controls change without triggering any reload.
   ''' </summary>
   Private Sub OnTabSelectionChanged(ByVal as_ As System.Object, ByVal by As System.EventArgs) Handles agkvonpicker.ValueChanged
      If AutoRefresh Then FormDataLoader.LoadInvoices()
   End Sub
   Private Sub OnGridDataChanged(ByVal as_ As System.Object, ByVal by As System.EventArgs) Handles agkbispicker.ValueChanged
      If AutoRefresh Then FormDataLoader.LoadInvoices()
   End Sub
   Private Sub OnDateFilterChanged2(ByVal as_ As System.Object, ByVal by As System.EventArgs) Handles OrderCreatedCheckBox.CheckStateChanged
      If AutoRefresh Then FormDataLoader.LoadInvoices()
   End Sub

   Private Sub OnStatusChanged(ByVal as_ As System.Object, ByVal by As System.EventArgs) Handles DeliveryNoteCreatedCheckBox.CheckStateChanged
      If AutoRefresh Then FormDataLoader.LoadInvoices()
   End Sub

   Private Sub OnCustomerChanged(ByVal as_ As System.Object, ByVal by As System.EventArgs) Handles InvoiceCreatedCheckBox.CheckStateChanged
      If AutoRefresh Then FormDataLoader.LoadInvoices()
   End Sub

   Private Shared Function CreateCommand(ByVal sql As String, ByVal cn As SqlClient.SqlConnection, ByVal ParamArray values() As Object) As SqlClient.SqlCommand
      Dim cmd As New SqlClient.SqlCommand(sql, cn)
      For i As Integer = 0 To values.Length - 1
         cmd.Parameters.AddWithValue("@p" & i.ToString, values(i))
      Next
      Return cmd
   End Function

End Class
