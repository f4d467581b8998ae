Imports System.Data.SqlClient
Imports System.Math
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net.Mail


Partial Module FormDataLoader

#Region "Functions and Subs"

    Sub ShowAutoPositionControls()

        zeefaktur.AutoPositionsVisible = True
        zeefaktur.autofakposdelbutton.Visible = True
        zeefaktur.autofakpostb5.Visible = True
        zeefaktur.autofakpostb4.Visible = True
        zeefaktur.autofakpostb3.Visible = True
        zeefaktur.autofakpostb1.Visible = True
        zeefaktur.autofakpostb6.Visible = True
        zeefaktur.autofakpostb7.Visible = True
        zeefaktur.autofakpostb9.Visible = True
        zeefaktur.autofakpostb8.Visible = True
        zeefaktur.autofakpostb2.Visible = True
        zeefaktur.autofakposartikelcombo.Visible = True
        zeefaktur.autofakposlab12.Visible = True
        zeefaktur.autofakposlab14.Visible = True
        zeefaktur.autofakposlab10.Visible = True
        zeefaktur.autofakposlab13.Visible = True
        zeefaktur.autofakposlab8.Visible = True
        zeefaktur.autofakposlab16.Visible = True
        zeefaktur.autofakposlab6.Visible = True
        zeefaktur.autofakposlab5.Visible = True
        zeefaktur.autofakposlab4.Visible = True
        zeefaktur.autofakposlab15.Visible = True
        zeefaktur.autofakposlab11.Visible = True
        zeefaktur.autofakposlab9.Visible = True
        zeefaktur.autofakposlab7.Visible = True
        zeefaktur.autofakposlab1.Visible = True
        zeefaktur.autofakposlab3.Visible = True
        zeefaktur.autofakposlab2.Visible = True
        zeefaktur.autofakpospb.Visible = True
        zeefaktur.autofakposgruppecombo.Visible = True

    End Sub


    Sub LoadAutoPositions()

        zeefaktur.fakrgautoposgrid.Enabled = False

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
            stringBuilder.DataSource = zeefaktur.DatabaseServer
            stringBuilder.InitialCatalog = zeefaktur.DatabaseName
            stringBuilder.IntegratedSecurity = False
            stringBuilder.UserID = zeefaktur.DatabaseUser
            stringBuilder.Password = zeefaktur.DatabasePassword
            sqlCon.ConnectionString = stringBuilder.ConnectionString
            sqlCon.Open()

            bg_w = New SqlCommand("" & zeefaktur.AutoPositionsQuery & "", sqlCon)
            reader = bg_w.ExecuteReader

            zeefaktur.fakrgautoposgrid.Rows.Clear()

            Do While reader.Read

                If IsDBNull(reader("Parentid")) = False Then

                    r_Parentid = reader("Parentid")

                Else

                    r_Parentid = ""

                End If

                r_Bugg = reader("Item_rate") * reader("Units")
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("Discount1"))
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("Discount2"))
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("Discount3"))
                r_Cadd = r_Bugg
                r_Bugg = r_Bugg * (1 + (reader("Tax_Rate") / 100))
                grossValue = r_Bugg
                nomen = FormatCodeWithComma(reader("Item_rate"), 4, 3)

                If CDec(nomen) = CDec(nomen.Substring(0, nomen.Length - 1)) Then
                    nomen = nomen.Substring(0, nomen.Length - 1)
                End If

                If CDec(nomen) = CDec(nomen.Substring(0, nomen.Length - 1)) Then
                    nomen = nomen.Substring(0, nomen.Length - 1)
                End If

                If CInt(nomen) = CDec(nomen) Then
                    nomen = nomen.Substring(0, nomen.Length - 2)
                End If

                zeefaktur.fakrgautoposgrid.Rows.Add(CStr(reader("ITEM_NAME")), nomen, reader("UNITS"), reader("UNIT_NAME"), FormatCodeWithComma(Math.Round(r_Cadd, 2), 6, 2), FormatCodeWithComma(Math.Round(grossValue, 2), 6, 2), r_Parentid, reader("Discount1"), reader("Discount2").ToString, reader("Discount3").ToString, reader("Group_id").ToString, reader("ITEM_ID").ToString, reader("LEDGER_ID").ToString)

            Loop

            reader.Close()
            sqlCon.Close()

        Catch ex As Exception

            catchex = ex

        End Try

        If zeefaktur.fakrgautoposgrid.Rows.Count > 0 Then

            ShowAutoPositionControls()
            zeefaktur.fakrgautoposgrid.ScrollBars = ScrollBars.None
            zeefaktur.fakrgautoposgrid.ScrollBars = ScrollBars.Vertical

        Else

            HidePositionControls()

        End If

        zeefaktur.fakrgautoposgrid.Enabled = True

    End Sub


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
            stringBuilder.DataSource = zeefaktur.DatabaseServer
            stringBuilder.InitialCatalog = zeefaktur.DatabaseName
            stringBuilder.IntegratedSecurity = False
            stringBuilder.UserID = zeefaktur.DatabaseUser
            stringBuilder.Password = zeefaktur.DatabasePassword
            sqlCon.ConnectionString = stringBuilder.ConnectionString
            sqlCon.Open()

            bg_w = New SqlCommand("select * from ITEM_MASTER where ITEM_NAME = @ItemName", sqlCon)
            bg_w.Parameters.AddWithValue("@ItemName", If(CStr(zeefaktur.fakrgautoposgrid.SelectedCells(0).Value), ""))
            reader = bg_w.ExecuteReader

            Do While reader.Read

                r_Bugg = reader("CURR_Sales_rate") * reader("UNITS")
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("DISC_PER1"))
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("DISC_PER2"))
                r_Bugg = r_Bugg - ((r_Bugg / 100) * reader("DISC_PER3"))
                r_Cadd = r_Bugg
                r_Bugg = r_Bugg * (1 + (reader("Tax_Per") / 100))
                grossValue = r_Bugg
                nomen = FormatCodeWithComma(reader("CURR_Sales_rate"), 4, 3)

                If CDec(nomen) = CDec(nomen.Substring(0, nomen.Length - 1)) Then
                    nomen = nomen.Substring(0, nomen.Length - 1)
                End If

                If CDec(nomen) = CDec(nomen.Substring(0, nomen.Length - 1)) Then
                    nomen = nomen.Substring(0, nomen.Length - 1)
                End If

                If CInt(nomen) = CDec(nomen) Then
                    nomen = nomen.Substring(0, nomen.Length - 2)
                End If

                zeefaktur.fakrgautoposgrid.SelectedCells(1).Value = nomen
                zeefaktur.fakrgautoposgrid.SelectedCells(2).Value = reader("UNITS")
                zeefaktur.fakrgautoposgrid.SelectedCells(3).Value = reader("UNIT_NAME")
                zeefaktur.fakrgautoposgrid.SelectedCells(4).Value = FormatCodeWithComma(Math.Round(r_Cadd, 2), 6, 2)
                zeefaktur.fakrgautoposgrid.SelectedCells(5).Value = FormatCodeWithComma(Math.Round(grossValue, 2), 6, 2)

            Loop

            reader.Close()
            sqlCon.Close()

        Catch ex As Exception

            catchex = ex

            ReportError(catchex)

        End Try

    End Sub


    Sub HideManualPositionControls()

        zeefaktur.ManualPositionsVisible = False
        zeefaktur.manfakposdelbutton.Visible = False
        zeefaktur.manfakpostb5.Visible = False
        zeefaktur.manfakpostb4.Visible = False
        zeefaktur.manfakpostb3.Visible = False
        zeefaktur.manfakpostb1.Visible = False
        zeefaktur.manfakpostb6.Visible = False
        zeefaktur.manfakpostb7.Visible = False
        zeefaktur.manfakpostb9.Visible = False
        zeefaktur.manfakpostb8.Visible = False
        zeefaktur.manfakpostb2.Visible = False
        zeefaktur.manfakposartikelcombo.Visible = False
        zeefaktur.manfakposlab12.Visible = False
        zeefaktur.manfakposlab14.Visible = False
        zeefaktur.manfakposlab10.Visible = False
        zeefaktur.manfakposlab13.Visible = False
        zeefaktur.manfakposlab8.Visible = False
        zeefaktur.manfakposlab16.Visible = False
        zeefaktur.manfakposlab6.Visible = False
        zeefaktur.manfakposlab5.Visible = False
        zeefaktur.manfakposlab4.Visible = False
        zeefaktur.manfakposlab15.Visible = False
        zeefaktur.manfakposlab11.Visible = False
        zeefaktur.manfakposlab9.Visible = False
        zeefaktur.manfakposlab7.Visible = False
        zeefaktur.manfakposlab1.Visible = False
        zeefaktur.manfakposlab3.Visible = False
        zeefaktur.manfakposlab2.Visible = False
        zeefaktur.manfakpospb.Visible = False
        zeefaktur.manfakposgruppecombo.Visible = False

    End Sub

    Sub ShowManualPositionControls()

        zeefaktur.ManualPositionsVisible = True
        zeefaktur.manfakposdelbutton.Visible = True
        zeefaktur.manfakpostb5.Visible = True
        zeefaktur.manfakpostb4.Visible = True
        zeefaktur.manfakpostb3.Visible = True
        zeefaktur.manfakpostb1.Visible = True
        zeefaktur.manfakpostb6.Visible = True
        zeefaktur.manfakpostb7.Visible = True
        zeefaktur.manfakpostb9.Visible = True
        zeefaktur.manfakpostb8.Visible = True
        zeefaktur.manfakpostb2.Visible = True
        zeefaktur.manfakposartikelcombo.Visible = True
        zeefaktur.manfakposlab12.Visible = True
        zeefaktur.manfakposlab14.Visible = True
        zeefaktur.manfakposlab10.Visible = True
        zeefaktur.manfakposlab13.Visible = True
        zeefaktur.manfakposlab8.Visible = True
        zeefaktur.manfakposlab16.Visible = True
        zeefaktur.manfakposlab6.Visible = True
        zeefaktur.manfakposlab5.Visible = True
        zeefaktur.manfakposlab4.Visible = True
        zeefaktur.manfakposlab15.Visible = True
        zeefaktur.manfakposlab11.Visible = True
        zeefaktur.manfakposlab9.Visible = True
        zeefaktur.manfakposlab7.Visible = True
        zeefaktur.manfakposlab1.Visible = True
        zeefaktur.manfakposlab3.Visible = True
        zeefaktur.manfakposlab2.Visible = True
        zeefaktur.manfakpospb.Visible = True
        zeefaktur.manfakposgruppecombo.Visible = True

    End Sub

#End Region


End Module
