Imports System.Math
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon
Imports System.Drawing.Printing
Imports System.Data.Common
Imports ComponentFactory.Krypton.Navigator
Imports System.Drawing.Drawing2D
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Drawing.Text

Partial Module FormDataLoader

   ''' <summary>
   ''' Rebuilds fakrgmangrid with one row per rgmankopf header, ordered by ID, each carrying a gross
   ''' total summed from its rgmanpos positions. Two connections are opened because the header
   ''' reader stays open while each position query runs, and a SqlConnection allows only one open
   ''' reader without MARS. Afterwards the row count decides whether the navigator, buttons and page
   ''' caption are shown or hidden, and RefreshRibbonCounts runs.
   ''' </summary>
   Public Sub LoadInvoiceGrid2()


      Try

         Dim kdscnn As New SqlConnection
         Dim rgposcnn As New SqlConnection
         Dim kdsconstr As New SqlConnectionStringBuilder
         kdsconstr.DataSource = ContractForm.ServerName
         kdsconstr.InitialCatalog = ContractForm.DatabaseName
         kdsconstr.IntegratedSecurity = False
         kdsconstr.UserID = ContractForm.UserName
         kdsconstr.Password = ContractForm.Password
         kdscnn.ConnectionString = kdsconstr.ConnectionString

         kdscnn.Open()
         rgposcnn.ConnectionString = kdsconstr.ConnectionString
         rgposcnn.Open()

         ContractForm.fakrgmangrid.Rows.Clear()

         Dim lcd = New SqlCommand("SELECT * FROM rgmankopf ORDER BY ID", kdscnn)
         Dim kdsrd As SqlDataReader = lcd.ExecuteReader
         While kdsrd.Read
            Dim llj As Boolean
            Dim ski As Boolean
            ' ski follows whether Einzugsstart equals the decoded marker. The inner test repeats
            ' the same condition, so llj comes out True on both paths.
            If kdsrd("Einzugsstart") = StringDecoder.Decode("Pűɷͤ") Then
               ski = True
               If kdsrd("Einzugsstart") = StringDecoder.Decode("Pűɷͤ") Then
                  llj = True
               Else
                  llj = False
               End If
            Else
               ski = False
               llj = True
            End If

            Dim ls As String
            ls = kdsrd("Anrede")
            ' An Anrede equal to the decoded marker is shown as blank.
            If ls = StringDecoder.Decode("4įȲ̱") Then
               ls = ""
            End If
            Dim rgsum As Decimal = 0
            ' Positions are matched to their header through rgmankopf_id.
            Dim rgposcmdsum As New SqlCommand("SELECT * FROM rgmanpos WHERE rgmankopf_id = " + CStr(kdsrd(StringDecoder.Decode("kť"))), rgposcnn)
            Dim rgposrdsum As SqlDataReader = rgposcmdsum.ExecuteReader
            Dim rgsumrg As Decimal
            While rgposrdsum.Read
               ' Each position's value is the decoded-name column times Preis. Rabatt, Extrarabatt
               ' and Skonto are then each taken as a percentage of what the previous step left,
               ' and USt is added last. Example: 2 × 50 = 100; Rabatt 10 gives 90; Extrarabatt 0
               ' keeps 90; Skonto 2 gives 88.2; USt 19 gives 104.958. Only the header sum is
               ' rounded to 2 places.
               rgsumrg = CDec(rgposrdsum(StringDecoder.Decode("hšɭͥѤ")) * rgposrdsum("Preis"))
               rgsumrg = rgsumrg - (rgsumrg / 100 * rgposrdsum("Rabatt"))
               rgsumrg = rgsumrg - (rgsumrg / 100 * rgposrdsum("Extrarabatt"))
               rgsumrg = rgsumrg - (rgsumrg / 100 * rgposrdsum("Skonto"))
               rgsumrg = rgsumrg * (1 + (rgposrdsum("USt") / 100))
               rgsum += rgsumrg
            End While
            rgposrdsum.Close()
            ' Row layout is id, name and Vorname joined by a separator, Adresse, an empty cell,
            ' salutation, llj, ski, and the total as Double.
            ContractForm.fakrgmangrid.Rows.Add(kdsrd(StringDecoder.Decode("kť")).ToString, kdsrd(StringDecoder.Decode("jŢɯͤ")) + StringDecoder.Decode(".ġ") + kdsrd("Vorname"), kdsrd("Adresse"), "", ls, llj, ski, CDbl(Math.Round(rgsum, 2)))
         End While

         kdsrd.Close()
         rgposcnn.Close()
         kdscnn.Close()

         ' With no headers, the navigator and the three buttons are hidden and the page caption is
         ' cleared. Otherwise they are shown and the caption carries the row count followed by a
         ' decoded suffix.
         If ContractForm.fakrgmangrid.Rows.Count = 0 Then
            ContractForm.manfaknavigator.Visible = False
            ContractForm.fakmanuellpage.Text = ""
            ContractForm.KryptonButton81.Visible = False
            ContractForm.KryptonButton82.Visible = False
            ContractForm.KryptonButton83.Visible = False
         Else
            ContractForm.KryptonButton81.Visible = True
            ContractForm.KryptonButton82.Visible = True
            ContractForm.KryptonButton83.Visible = True
            ContractForm.manfaknavigator.Visible = True

            ContractForm.fakmanuellpage.Text = "" + CType(ContractForm.fakrgmangrid.Rows.Count, String) + StringDecoder.Decode("""Ĩ")
         End If

         ' This runs only when nothing above threw, because it sits inside the same Try.
         RefreshRibbonCounts()


      Catch ex As Exception
         ReportError(ex)

      End Try

   End Sub
   ''' <summary>
   ''' Fills the customer labels for customerNumber, clears the bank fields and selects
   ''' manfakrgradio. It then recomputes the discount, net and gross cells of every row in
   ''' fakrgmanposgrid. The save button becomes visible only when all of this completes.
   ''' </summary>
   Public Sub LoadCustomerRows(customerNumber As String)
      Try

         Dim fma As Decimal
         Dim cmsql As SqlCommand
         Dim kdsconstr As New SqlConnectionStringBuilder
         Dim kdscnn As New SqlConnection
         kdsconstr.DataSource = ContractForm.ServerName
         kdsconstr.InitialCatalog = ContractForm.DatabaseName
         kdsconstr.IntegratedSecurity = False
         kdsconstr.UserID = ContractForm.UserName
         kdsconstr.Password = ContractForm.Password
         kdscnn.ConnectionString = kdsconstr.ConnectionString
         kdscnn.Open()

         cmsql = New SqlCommand("" + customerNumber + StringDecoder.Decode("&"), kdscnn)
         Dim KdsRd As SqlDataReader
         KdsRd = cmsql.ExecuteReader()

         ' With several rows, the labels end up showing the last one. With none, they keep their
         ' previous text and the bank fields are not cleared.
         While KdsRd.Read

            ContractForm.CustomerNumberLabel2.Text = "" + customerNumber
            ContractForm.manfaknamlab.Text = KdsRd(StringDecoder.Decode("jŢɯͤ"))
            ContractForm.manfakvornamlab.Text = KdsRd("Vorname")
            ContractForm.manfakanschriftlab.Text = KdsRd("Adresse")
            ' Three address columns are joined into one line with decoded separators.
            ContractForm.manfakortlab.Text = KdsRd(StringDecoder.Decode("oũɻ")) + StringDecoder.Decode("#įȡ") + KdsRd(StringDecoder.Decode("sŮɻ")) + StringDecoder.Decode("!") + KdsRd(StringDecoder.Decode("lŰɵ"))
            ContractForm.manfakrgradio.Checked = True

            ContractForm.manfakktotb.Text = ""
            ContractForm.manfakbanktb.Text = ""
            ContractForm.BankCodeTextBox.Text = ""
            ContractForm.manfakinhabertb.Text = ""

         End While
         KdsRd.Close()

         cmsql = New SqlCommand("" + customerNumber + StringDecoder.Decode("&"), kdscnn)
         ' A second query for the same customer decides where the discount comes from. When its
         ' scalar equals the decoded marker, each row's discount in cell 9 is looked up from cell
         ' 2 through ExecuteScalarLong and QueryDecimalValue. Otherwise every row gets the fixed
         ' decoded default.
         If cmsql.ExecuteScalar = StringDecoder.Decode("Pűɷͤ") Then
            For Each grrow As DataGridViewRow In ContractForm.fakrgmanposgrid.Rows
               fma = QueryDecimalValue(ExecuteScalarLong(grrow.Cells(2).Value.ToString))
               grrow.Cells(9).Value = fma.ToString
               ' Selecting and then deselecting the row changes the grid's selection for it before
               ' the totals are rewritten.
               grrow.Selected = True
               grrow.Selected = False
               ' Net (cell 4) is cell 1 × cell 11, reduced in turn by the percentages in cells 9,
               ' 10 and 8. Gross (cell 5) is net plus the percentage in cell 7. Example: 3 × 10
               ' with 10 in cell 9 and 0 in cells 10 and 8 gives 27; with 19 in cell 7 the gross
               ' is 32.13. Cell 5 reads back the formatted cell 4, so these two lines must stay in
               ' this order.
               grrow.Cells(4).Value = FormatFixedLengthCode(CDec(grrow.Cells(1).Value) * CDec(grrow.Cells(11).Value) * (1 - (CDec(grrow.Cells(9).Value) / 100)) * (1 - (CDec(grrow.Cells(10).Value) / 100)) * (1 - (CDec(grrow.Cells(8).Value) / 100)), 6, 2)
               grrow.Cells(5).Value = FormatFixedLengthCode(CDec(grrow.Cells(4).Value) * (1 + (CDec(grrow.Cells(7).Value) / 100)), 6, 2)
            Next
         Else
            For Each grrow As DataGridViewRow In ContractForm.fakrgmanposgrid.Rows
               grrow.Cells(9).Value = StringDecoder.Decode("1")
               grrow.Selected = True
               grrow.Selected = False
               ' Same formula as above, using the default discount just written to cell 9.
               grrow.Cells(4).Value = FormatFixedLengthCode(CDec(grrow.Cells(1).Value) * CDec(grrow.Cells(11).Value) * (1 - (CDec(grrow.Cells(9).Value) / 100)) * (1 - (CDec(grrow.Cells(10).Value) / 100)) * (1 - (CDec(grrow.Cells(8).Value) / 100)), 6, 2)
               grrow.Cells(5).Value = FormatFixedLengthCode(CDec(grrow.Cells(4).Value) * (1 + (CDec(grrow.Cells(7).Value) / 100)), 6, 2)
            Next
         End If

         kdscnn.Close()
         ContractForm.manfakspeichernbutton.Visible = True
      Catch ex As System.Exception
         ReportError(ex)
      End Try


   End Sub

   ''' <summary>
   ''' Writes the manual invoice header identified by CurrentInvoiceId from the form's fields as one
   ''' SQL statement. This happens only when IsReadOnly is True.
   ''' </summary>
   Public Sub SaveInvoiceRecord2()

      If ContractForm.IsReadOnly = True Then

         Try
            Dim cmsql As SqlCommand
            Dim kdsconstr As New SqlConnectionStringBuilder
            Dim kdscnn As New SqlConnection
            kdsconstr.DataSource = ContractForm.ServerName
            kdsconstr.InitialCatalog = ContractForm.DatabaseName
            kdsconstr.IntegratedSecurity = False
            kdsconstr.UserID = ContractForm.UserName
            kdsconstr.Password = ContractForm.Password
            kdscnn.ConnectionString = kdsconstr.ConnectionString
            kdscnn.Open()

            Dim kdssql As String
            ' Each date contributes the first 10 characters of its culture-formatted ToString.
            ' Year and month of the first date are appended without padding, so months 1–9 add one
            ' digit and months 10–12 add two.
            kdssql = "" + ContractForm.manfakbembox.Text + StringDecoder.Decode("&") + _
            "" + ContractForm.manfakrgpicker1.Value.Date.ToString.Substring(0, 10) + StringDecoder.Decode("&") + _
            "" + ContractForm.manfakrgpicker1.Value.Date.Year.ToString + _
            "" + ContractForm.manfakrgpicker1.Value.Date.Month.ToString + _
            "" + ContractForm.manfakrgpicker2.Value.Date.ToString.Substring(0, 10) + StringDecoder.Decode("&") + _
            "" + ContractForm.manfakrgpicker3.Value.Date.ToString.Substring(0, 10) + StringDecoder.Decode("&") + _
            "" + ContractForm.manfakrgpicker4.Value.Date.ToString.Substring(0, 10) + StringDecoder.Decode("&") + _
            "" + ContractForm.manfakrgpicker5.Value.Date.ToString.Substring(0, 10) + StringDecoder.Decode("&") + _
            "" + ContractForm.manfakfussbox.Text + StringDecoder.Decode("&")

            ' With manfakrgradio checked, only a fixed fragment is added. Otherwise the
            ' RuleCheckBox state and the four bank fields follow. UpdateGridTotals uses the same
            ' choice for the two flags it writes into the list grid.
            If ContractForm.manfakrgradio.Checked = True Then
               kdssql = kdssql + ""
            Else
               kdssql = kdssql + ""
               If ContractForm.RuleCheckBox.Checked = True Then
                  kdssql = kdssql + ""
               Else
                  kdssql = kdssql + ""
               End If
               kdssql = kdssql + "" + ContractForm.manfakktotb.Text + StringDecoder.Decode("&")
               kdssql = kdssql + "" + ContractForm.BankCodeTextBox.Text + StringDecoder.Decode("&")
               kdssql = kdssql + "" + ContractForm.manfakbanktb.Text + StringDecoder.Decode("&")
               kdssql = kdssql + "" + ContractForm.manfakinhabertb.Text + StringDecoder.Decode("&")
            End If
            ' Or evaluates both sides, so the percentage text is converted even when the no-skonto
            ' radio is checked. Non-numeric text then throws, the error is reported and nothing is
            ' saved. A percentage of 0 is treated like no skonto.
            If ContractForm.manfaknoskontoradio.Checked = True Or CDec(ContractForm.manfakskontoprozenttb.Text) = 0 Then
               kdssql = kdssql + ""
               kdssql = kdssql + ""
            Else
               ' In this branch the percentage passes through ReplaceDashesWithSlash and the day
               ' count is appended as typed.
               kdssql = kdssql + "" + ReplaceDashesWithSlash(ContractForm.manfakskontoprozenttb.Text)
               kdssql = kdssql + "" + ContractForm.manfakskontotagetb.Text
               kdssql = kdssql + ""
            End If

            kdssql = kdssql + "" + CStr(ContractForm.CurrentInvoiceId)

            cmsql = New SqlCommand(kdssql, kdscnn)
            kdssql = CType(cmsql.ExecuteNonQuery, String)

            kdscnn.Close()

         Catch ex As System.Exception
            ReportError(ex)
         End Try
      End If

   End Sub
End Module
