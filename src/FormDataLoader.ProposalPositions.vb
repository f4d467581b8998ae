Imports System.Data.SqlClient
Imports System.Math
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net.Mail


Partial Module FormDataLoader

#Region "Functions and Subs"

    ''' <summary>
    ''' Sets IsReady and shows the same controls HidePositionControls hides. The two lists must stay
    ''' identical, or a control keeps the wrong visibility after switching.
    ''' </summary>
    Sub ShowAutoPositionControls()

        ContractForm.IsReady = True
        ContractForm.autofakposdelbutton.Visible = True
        ContractForm.autofakpostb5.Visible = True
        ContractForm.autofakpostb4.Visible = True
        ContractForm.autofakpostb3.Visible = True
        ContractForm.autofakpostb1.Visible = True
        ContractForm.autofakpostb6.Visible = True
        ContractForm.autofakpostb7.Visible = True
        ContractForm.autofakpostb9.Visible = True
        ContractForm.autofakpostb8.Visible = True
        ContractForm.autofakpostb2.Visible = True
        ContractForm.autofakposartikelcombo.Visible = True
        ContractForm.autofakposlab12.Visible = True
        ContractForm.autofakposlab14.Visible = True
        ContractForm.autofakposlab10.Visible = True
        ContractForm.autofakposlab13.Visible = True
        ContractForm.autofakposlab8.Visible = True
        ContractForm.autofakposlab16.Visible = True
        ContractForm.autofakposlab6.Visible = True
        ContractForm.autofakposlab5.Visible = True
        ContractForm.autofakposlab4.Visible = True
        ContractForm.autofakposlab15.Visible = True
        ContractForm.autofakposlab11.Visible = True
        ContractForm.autofakposlab9.Visible = True
        ContractForm.autofakposlab7.Visible = True
        ContractForm.autofakposlab1.Visible = True
        ContractForm.autofakposlab3.Visible = True
        ContractForm.autofakposlab2.Visible = True
        ContractForm.autofakpospb.Visible = True
        ContractForm.autofakposgruppecombo.Visible = True

    End Sub


    ''' <summary>
    ''' Reloads fakrgautoposgrid with the rechab positions of RecordId and computes net and gross
    ''' per position. It then shows or hides the editing controls depending on whether any row was
    ''' loaded.
    ''' </summary>
    Sub LoadAutoPositions()

        ' The grid is disabled during the reload and enabled again at the end whatever happens,
        ' because the Catch stores the exception instead of rethrowing it.
        ContractForm.fakrgautoposgrid.Enabled = False

        Dim nomen As String

        Dim bg_w As SqlCommand
        Dim stringBuilder As SqlConnectionStringBuilder
        Dim reader As SqlDataReader
        Dim sqlCon As SqlConnection
        Dim grossValue As Decimal
        Dim r_Bugg As Decimal
        Dim r_Cadd As Decimal
        Dim r_Parentid As String
        Dim catchex As Exception

        Try

            sqlCon = New SqlConnection
            stringBuilder = New SqlConnectionStringBuilder
            stringBuilder.DataSource = ContractForm.ServerName
            stringBuilder.InitialCatalog = ContractForm.DatabaseName
            stringBuilder.IntegratedSecurity = False
            stringBuilder.UserID = ContractForm.UserName
            stringBuilder.Password = ContractForm.Password
            sqlCon.ConnectionString = stringBuilder.ConnectionString
            sqlCon.Open()

            ' The aliases give rechab columns the names read below, and SELECT * also returns the
            ' original names. ORDER BY id keeps the rows in id order.
            bg_w = New SqlCommand("SELECT *, rgpr AS Item_rate, brabt AS Discount1, batra1 AS Discount2, batra2 AS Discount3, mwst AS Tax_Rate, artikelname AS ITEM_NAME, artikelnummer AS ITEM_ID, vertrag_id AS Group_id, id AS LEDGER_ID FROM rechab WHERE rechid = " & ContractForm.RecordId & " ORDER BY id", sqlCon)
            reader = bg_w.ExecuteReader

            ContractForm.fakrgautoposgrid.Rows.Clear()

            Do While reader.Read

                ' A null Parentid becomes an empty string, so that grid cell always holds text.
                If IsDBNull(reader("Parentid")) = False Then

                    r_Parentid = reader("Parentid")

                Else

                    r_Parentid = ""

                End If

                ' r_Cadd keeps the net after the three compounding discounts, and grossValue the
                ' amount after tax. For example, rate 20 times 3 units gives 60. Discounts of 5, 0
                ' and 0 give 57 net, and 7 percent tax gives 60.99 gross.
                r_Bugg = reader("Item_rate") * reader("Units")
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("Discount1"))
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("Discount2"))
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("Discount3"))
                r_Cadd = r_Bugg
                r_Bugg = r_Bugg * (1 + (reader("Tax_Rate") / 100))
                grossValue = r_Bugg
                ' The rate text is trimmed of trailing zeros. Each of the next two checks drops
                ' the last character when that leaves the value unchanged, and the third drops two
                ' more when the rest is whole. Assuming three decimals, 12.500 becomes 12.5 and
                ' 12.000 becomes 12.
                nomen = FormatDecimal(reader("Item_rate"), 4, 3)

                If CDec(nomen) = CDec(nomen.Substring(0, nomen.Length - 1)) Then
                    nomen = nomen.Substring(0, nomen.Length - 1)
                End If

                ' Only two single-character checks run, so at most two trailing zeros go before
                ' the whole-number test.
                If CDec(nomen) = CDec(nomen.Substring(0, nomen.Length - 1)) Then
                    nomen = nomen.Substring(0, nomen.Length - 1)
                End If

                ' CInt rounds to the nearest integer, so the test holds only when no fraction
                ' remains. In that case the separator and the last zero are removed, as in 12.0 to
                ' 12.
                If CInt(nomen) = CDec(nomen) Then
                    nomen = nomen.Substring(0, nomen.Length - 2)
                End If

                ' Columns: name, trimmed rate, units, unit name, net and gross with two decimals,
                ' Parentid, the three discounts, the group id, the item id and the rechab id.
                ContractForm.fakrgautoposgrid.Rows.Add(CStr(reader("ITEM_NAME")), nomen, reader("UNITS"), reader("UNIT_NAME"), FormatDecimal(Math.Round(r_Cadd, 2), 6, 2), FormatDecimal(Math.Round(grossValue, 2), 6, 2), r_Parentid, reader("Discount1"), reader("Discount2").ToString, reader("Discount3").ToString, reader("Group_id").ToString, reader("ITEM_ID").ToString, reader("LEDGER_ID").ToString)

            Loop

            reader.Close()
            sqlCon.Close()

        Catch ex As Exception

            ' The exception is stored but not reported, so a failed load shows up only as an empty
            ' or partial grid.
            catchex = ex

        End Try

        If ContractForm.fakrgautoposgrid.Rows.Count > 0 Then

            ShowAutoPositionControls()
            ' Turning scroll bars off and on again makes the grid recompute its vertical scroll
            ' bar for the new row count.
            ContractForm.fakrgautoposgrid.ScrollBars = ScrollBars.None
            ContractForm.fakrgautoposgrid.ScrollBars = ScrollBars.Vertical

        Else

            ' With no rows, HidePositionControls hides the editing controls and clears IsReady.
            HidePositionControls()

        End If

        ContractForm.fakrgautoposgrid.Enabled = True

    End Sub


    ''' <summary>
    ''' Refills the rate, units, unit name, net and gross of the selection from the ITEM_MASTER
    ''' entry whose ITEM_NAME equals the first selected cell.
    ''' </summary>
    Sub RefreshSelectedPositions()

        Dim nomen As String

        Dim bg_w As SqlCommand
        Dim stringBuilder As SqlConnectionStringBuilder
        Dim reader As SqlDataReader
        Dim sqlCon As SqlConnection
        Dim grossValue As Decimal
        Dim r_Bugg As Decimal
        Dim r_Cadd As Decimal
        Dim catchex As Exception

        Try

            sqlCon = New SqlConnection
            stringBuilder = New SqlConnectionStringBuilder
            stringBuilder.DataSource = ContractForm.ServerName
            stringBuilder.InitialCatalog = ContractForm.DatabaseName
            stringBuilder.IntegratedSecurity = False
            stringBuilder.UserID = ContractForm.UserName
            stringBuilder.Password = ContractForm.Password
            sqlCon.ConnectionString = stringBuilder.ConnectionString
            sqlCon.Open()

            bg_w = New SqlCommand("select * from ITEM_MASTER where ITEM_NAME = @ItemName", sqlCon)
            ' A null cell value becomes an empty string, which then matches only items with an
            ' empty name.
            bg_w.Parameters.AddWithValue("@ItemName", If(CStr(ContractForm.fakrgautoposgrid.SelectedCells(0).Value), ""))
            reader = bg_w.ExecuteReader

            ' If several items share the name, each pass overwrites the cells and the last one
            ' read remains.
            Do While reader.Read

                ' Uses the same arithmetic as LoadAutoPositions, but with the master's
                ' CURR_Sales_rate, UNITS, DISC_PER columns and Tax_Per.
                r_Bugg = reader("CURR_Sales_rate") * reader("UNITS")
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("DISC_PER1"))
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("DISC_PER2"))
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("DISC_PER3"))
                r_Cadd = r_Bugg
                r_Bugg = r_Bugg * (1 + (reader("Tax_Per") / 100))
                grossValue = r_Bugg
                nomen = FormatDecimal(reader("CURR_Sales_rate"), 4, 3)

                If CDec(nomen) = CDec(nomen.Substring(0, nomen.Length - 1)) Then
                    nomen = nomen.Substring(0, nomen.Length - 1)
                End If

                If CDec(nomen) = CDec(nomen.Substring(0, nomen.Length - 1)) Then
                    nomen = nomen.Substring(0, nomen.Length - 1)
                End If

                If CInt(nomen) = CDec(nomen) Then
                    nomen = nomen.Substring(0, nomen.Length - 2)
                End If

                ' These indexes address the SelectedCells collection, not grid columns, so at
                ' least six cells must be selected. With fewer, an exception is raised and
                ' reported.
                ContractForm.fakrgautoposgrid.SelectedCells(1).Value = nomen
                ContractForm.fakrgautoposgrid.SelectedCells(2).Value = reader("UNITS")
                ContractForm.fakrgautoposgrid.SelectedCells(3).Value = reader("UNIT_NAME")
                ContractForm.fakrgautoposgrid.SelectedCells(4).Value = FormatDecimal(Math.Round(r_Cadd, 2), 6, 2)
                ContractForm.fakrgautoposgrid.SelectedCells(5).Value = FormatDecimal(Math.Round(grossValue, 2), 6, 2)

            Loop

            reader.Close()
            sqlCon.Close()

        Catch ex As Exception

            catchex = ex

            ' Unlike LoadAutoPositions, failures here are reported to the user through
            ' ReportError.
            ReportError(catchex)

        End Try

    End Sub


    ''' <summary>
    ''' Clears IsActive and hides the manual-position controls. ShowManualPositionControls reverses
    ''' this over the same list of controls.
    ''' </summary>
    Sub HideManualPositionControls()

        ContractForm.IsActive = False
        ContractForm.manfakposdelbutton.Visible = False
        ContractForm.manfakpostb5.Visible = False
        ContractForm.manfakpostb4.Visible = False
        ContractForm.manfakpostb3.Visible = False
        ContractForm.manfakpostb1.Visible = False
        ContractForm.manfakpostb6.Visible = False
        ContractForm.manfakpostb7.Visible = False
        ContractForm.manfakpostb9.Visible = False
        ContractForm.manfakpostb8.Visible = False
        ContractForm.manfakpostb2.Visible = False
        ContractForm.manfakposartikelcombo.Visible = False
        ContractForm.manfakposlab12.Visible = False
        ContractForm.manfakposlab14.Visible = False
        ContractForm.manfakposlab10.Visible = False
        ContractForm.manfakposlab13.Visible = False
        ContractForm.manfakposlab8.Visible = False
        ContractForm.manfakposlab16.Visible = False
        ContractForm.manfakposlab6.Visible = False
        ContractForm.manfakposlab5.Visible = False
        ContractForm.manfakposlab4.Visible = False
        ContractForm.manfakposlab15.Visible = False
        ContractForm.manfakposlab11.Visible = False
        ContractForm.manfakposlab9.Visible = False
        ContractForm.manfakposlab7.Visible = False
        ContractForm.manfakposlab1.Visible = False
        ContractForm.manfakposlab3.Visible = False
        ContractForm.manfakposlab2.Visible = False
        ContractForm.manfakpospb.Visible = False
        ContractForm.manfakposgruppecombo.Visible = False

    End Sub

    ''' <summary>
    ''' Sets IsActive and shows each control that HideManualPositionControls hides.
    ''' </summary>
    Sub ShowManualPositionControls()

        ContractForm.IsActive = True
        ContractForm.manfakposdelbutton.Visible = True
        ContractForm.manfakpostb5.Visible = True
        ContractForm.manfakpostb4.Visible = True
        ContractForm.manfakpostb3.Visible = True
        ContractForm.manfakpostb1.Visible = True
        ContractForm.manfakpostb6.Visible = True
        ContractForm.manfakpostb7.Visible = True
        ContractForm.manfakpostb9.Visible = True
        ContractForm.manfakpostb8.Visible = True
        ContractForm.manfakpostb2.Visible = True
        ContractForm.manfakposartikelcombo.Visible = True
        ContractForm.manfakposlab12.Visible = True
        ContractForm.manfakposlab14.Visible = True
        ContractForm.manfakposlab10.Visible = True
        ContractForm.manfakposlab13.Visible = True
        ContractForm.manfakposlab8.Visible = True
        ContractForm.manfakposlab16.Visible = True
        ContractForm.manfakposlab6.Visible = True
        ContractForm.manfakposlab5.Visible = True
        ContractForm.manfakposlab4.Visible = True
        ContractForm.manfakposlab15.Visible = True
        ContractForm.manfakposlab11.Visible = True
        ContractForm.manfakposlab9.Visible = True
        ContractForm.manfakposlab7.Visible = True
        ContractForm.manfakposlab1.Visible = True
        ContractForm.manfakposlab3.Visible = True
        ContractForm.manfakposlab2.Visible = True
        ContractForm.manfakpospb.Visible = True
        ContractForm.manfakposgruppecombo.Visible = True

    End Sub

#End Region


End Module
