Imports ComponentFactory.Krypton.Toolkit
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Data.SqlClient
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports App.Resources
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the selected position row of fakrgmanposgrid into the edit boxes, recomputes the
    ''' gross total and loads the article's group and picture. Application.DoEvents lets pending UI
    ''' messages run first, so the selection read next is up to date. With no selected row the edit
    ''' controls are hidden and nothing else is read.
    ''' </summary>
    Public Sub ShowSelectedDetails()
        Application.DoEvents()

        If fakrgmanposgrid.SelectedRows.Count = 0 Then
            FormDataLoader.HideManualPositionControls()
            Exit Sub
        End If

        FormDataLoader.ShowManualPositionControls()

        Try
            Dim conia As New SqlConnection
            Dim sobui As New SqlConnectionStringBuilder
            Dim cmd As SqlCommand

            sobui.DataSource = ServerName
            sobui.InitialCatalog = DatabaseName
            sobui.IntegratedSecurity = False
            sobui.UserID = UserName
            sobui.Password = Password
            conia.ConnectionString = sobui.ConnectionString
            conia.Open()
            ' IsActive stays False while the combos are filled below, so SaveSelectedPosition,
            ' which handles manfakposartikelcombo.SelectedIndexChanged, ignores these programmatic
            ' selections instead of rewriting the row.
            IsActive = False

            ' The code reads the row's values as SelectedCells by index: 1 quantity, 2 article
            ' number, 3 article name, 6 description, 7 tax percentage, 8, 9 and 10 the three
            ' discounts, 11 net unit price.
            manfakpostb8.Text = fakrgmanposgrid.SelectedCells(3).Value.ToString
            manfakpostb9.Text = fakrgmanposgrid.SelectedCells(6).Value.ToString

            Dim manmenge As Decimal = fakrgmanposgrid.SelectedCells(1).Value
            manfakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(manmenge, 5, 3)
            Dim manstpre As Decimal = fakrgmanposgrid.SelectedCells(11).Value
            manfakpostb2.Text = FormDataLoader.FormatDecimal(manstpre, 5, 2)
            Dim manrab1 As Decimal = fakrgmanposgrid.SelectedCells(9).Value
            manfakpostb3.Text = FormDataLoader.FormatDecimal(manrab1, 5, 2)
            Dim manrab2 As Decimal = fakrgmanposgrid.SelectedCells(10).Value
            manfakpostb4.Text = FormDataLoader.FormatDecimal(manrab2, 5, 2)
            Dim manrab3 As Decimal = fakrgmanposgrid.SelectedCells(8).Value
            manfakpostb5.Text = FormDataLoader.FormatDecimal(manrab3, 5, 2)
            Dim manmwst As Decimal = fakrgmanposgrid.SelectedCells(7).Value
            manfakpostb6.Text = FormDataLoader.FormatDecimal(manmwst, 5, 2)
            ' The three discounts are applied one after another, each to what remains, not added
            ' up. Example: quantity 2, unit price 10, discounts 10, 5 and 0, rate 19: 20 becomes
            ' 18, then 17.1, then 17.1, and the gross is 17.1 × 1.19 = 20.349, rounded to 20.35.
            manstpre = manmenge * manstpre : manstpre = manstpre - (manstpre * manrab1 / 100) : manstpre = manstpre - (manstpre * manrab2 / 100) : manstpre = manstpre - (manstpre * manrab3 / 100) : Dim manbrutto As Decimal = manstpre * (1 + (manmwst / 100))
            manbrutto = Math.Round(manbrutto, 2)
            manfakpostb7.Text = FormDataLoader.FormatDecimal(manbrutto, 5, 2)

            ' A scalar looked up by the row's article number picks the matching entry in the group
            ' combo. Selecting the article right after it does not reach SaveSelectedPosition,
            ' because IsActive is still False.
            cmd = New SqlCommand(StringDecoder.Decode("") & fakrgmanposgrid.SelectedCells(2).Value.ToString & StringDecoder.Decode("&"), conia)
            manfakposgruppecombo.SelectedItem = cmd.ExecuteScalar
            manfakposartikelcombo.SelectedItem = fakrgmanposgrid.SelectedCells(2).Value.ToString
            ' The picture query returns the stored image bytes. DBNull, or bytes that fail to
            ' convert, fall back to the placeholder image. ExecuteScalar runs once for the null
            ' test and once more for the bytes.
            cmd = New SqlCommand(StringDecoder.Decode("") + manfakposartikelcombo.SelectedItem + StringDecoder.Decode("&"), conia)
            If Not IsDBNull(cmd.ExecuteScalar) Then
                Try
                    Dim bv As Byte()

                    bv = CType(cmd.ExecuteScalar(), Byte())
                    manfakpospb.Image = FormDataLoader.BytesToImage(bv)
                Catch ex As Exception
                    manfakpospb.Image = Resources2.keinbild
                End Try
            Else
                manfakpospb.Image = Resources2.keinbild
            End If

            conia.Close()
            IsActive = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected row from the grid only. The stored data changes when
    ''' SaveDirectDebitBatch later finds that id missing from column 0. Nothing happens unless
    ''' exactly one row is selected.
    ''' </summary>
    Private Sub DeletePositionRows(sender As System.Object, e As System.EventArgs) Handles manfakposdelbutton.Click
        FormDataLoader.ResetSearchBox()
        If fakrgmanposgrid.SelectedRows.Count = 1 Then
            Dim manzeile As Long = fakrgmanposgrid.SelectedRows.Item(0).Index
            For Each row As DataGridViewRow In fakrgmanposgrid.SelectedRows
                fakrgmanposgrid.Rows.Remove(row)
            Next
            manfakspeichernbutton.Visible = True
            fakrgmanposgrid.Select()
            ' Keeps the selection near the deleted row. Example: with 5 rows, deleting index 4
            ' leaves 4 rows, 4 < 5, so row 3 is selected. Deleting index 2 selects the new row 2,
            ' the one that moved up. An emptied grid gets no selection.
            If fakrgmanposgrid.RowCount > 0 Then
                If fakrgmanposgrid.RowCount < manzeile + 1 Then
                    fakrgmanposgrid.Rows(manzeile - 1).Selected = True
                Else
                    fakrgmanposgrid.Rows(manzeile).Selected = True
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Appends a new position filled from the first active article, ordered by article number, with
    ''' the customer discount applied. It then selects and scrolls the grid and shows the save
    ''' button. Errors go to ReportError.
    ''' </summary>
    Private Sub ReloadPositionGrid(sender As System.Object, e As System.EventArgs) Handles manfakposneubutton.Click
        FormDataLoader.ResetSearchBox()
        Dim manewk As Decimal
        Try
            manewk = 0
            IsActive = False
            Dim moppe As Boolean = False
            Dim manmtsoz As Integer = 1

            Dim conia As New SqlConnection
            Dim sobui As New SqlConnectionStringBuilder
            sobui.DataSource = ServerName
            sobui.InitialCatalog = DatabaseName
            sobui.IntegratedSecurity = False
            sobui.UserID = UserName
            sobui.Password = Password
            conia.ConnectionString = sobui.ConnectionString
            conia.Open()
            Dim yinpr As Decimal
            Dim manmenge, manewe As Decimal
            Dim mweing, manart, artbez As String

            mweing = StringDecoder.Decode("")
            artbez = StringDecoder.Decode("")
            manart = StringDecoder.Decode("")

            ' The grid is capped at 200 positions. At the cap a message is shown and no row is
            ' added.
            If fakrgmanposgrid.Rows.Count >= 200 Then
                KryptonMessageBox.Show(StringDecoder.Decode(""), StringDecoder.Decode("!"), MessageBoxButtons.OK)
            Else
                ' The netto column echoes the @netto parameter only when the article's nettobrutto
                ' equals it, and is '' otherwise. This tells the loop whether the stored price is
                ' net or gross.
                Dim cmd As New SqlCommand("SELECT TOP 1 *, CASE WHEN artikel.nettobrutto = @netto THEN @netto ELSE '' END AS netto FROM artikel LEFT JOIN mwst ON mwst.id = artikel.mwst_id WHERE artikel.aktiv = 1 ORDER BY artikel.artikelnummer", conia)
                cmd.Parameters.AddWithValue("@netto", StringDecoder.Decode("Pűɷͤ"))
                Dim reader As SqlDataReader = cmd.ExecuteReader()
                ' TOP 1 gives at most one pass. With no active article the strings keep their
                ' initial values and both prices stay zero.
                Do While (reader.Read())
                    mweing = reader("artikelnummer")
                    artbez = reader(StringDecoder.Decode("jŢɯͤ"))
                    manart = reader("beschreibung")
                    manmenge = reader(StringDecoder.Decode("iŴɱ͵"))
                    ' manmenge holds the percentage that goes into cell 7 as the tax rate. A net
                    ' price is grossed up and a gross price is netted down. Example: at 19, a
                    ' stored gross of 119 gives a net of 119 / 1.19 = 100.
                    If reader("netto") = StringDecoder.Decode("Pűɷͤ") Then
                        yinpr = reader(StringDecoder.Decode("uŶɦͫѲ"))
                        manewe = yinpr * (1 + (manmenge / 100))
                    Else
                        manewe = reader(StringDecoder.Decode("uŶɦͫѲ"))
                        yinpr = manewe / (1 + (manmenge / 100))
                    End If
                Loop

                reader.Close()

                ' The customer number is the 8 characters from position 15 of
                ' CustomerNumberLabel2's text. Only when a matching row exists does manewk get a
                ' per-article discount percentage. Otherwise it stays 0.
                If FormDataLoader.HasMatchingRow(CustomerNumberLabel2.Text.Substring(15, 8)) Then
                    manewk = FormDataLoader.QueryDecimalValue(FormDataLoader.ExecuteScalarLong(mweing))
                End If

                ' Cells 4 and 5 show the net and gross unit prices already reduced by manewk. Cell
                ' 11 keeps the undiscounted net, and manewk goes into cell 9 as the first
                ' discount, so later recalculations apply it once. Example: net 100, gross 119,
                ' manewk 10 gives 90.00 and 107.10. The first cell receives a fixed marker, and
                ' the save routine splits rows by its sign.
                fakrgmanposgrid.Rows.Add(StringDecoder.Decode("/İ"), StringDecoder.Decode("0"), mweing, artbez, FormDataLoader.FormatDecimal((yinpr * (1 - (manewk / 100))).ToString, 6, 2), FormDataLoader.FormatDecimal((manewe * (1 - (manewk / 100))).ToString, 6, 2), manart, manmenge.ToString, StringDecoder.Decode("1"), manewk.ToString, StringDecoder.Decode("1"), yinpr.ToString())
                manfakposartikelcombo.Select()
            End If

            conia.Close()

            Dim row As DataGridViewRow
            ' Every row is selected, and the moppe flag lets only the first entry of SelectedRows
            ' set the scroll position.
            For Each row In fakrgmanposgrid.Rows
                row.Selected = True
            Next

            For Each dr As DataGridViewRow In fakrgmanposgrid.SelectedRows
                If moppe = False Then
                    moppe = True
                    fakrgmanposgrid.FirstDisplayedScrollingRowIndex = dr.Index
                End If
            Next

            manfakspeichernbutton.Visible = True
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the article combo changes, not as a save. It rewrites the selected row from the
    ''' chosen article's data, reapplies the customer discount and recomputes totals. The IsActive
    ''' check both skips programmatic selections and blocks re-entry while the row's cells are being
    ''' changed.
    ''' </summary>
    Private Sub SaveSelectedPosition(sender As System.Object, e As System.EventArgs) Handles manfakposartikelcombo.SelectedIndexChanged
        If IsActive = True Then
            IsActive = False

            Try
                Dim manewk As Decimal = 0

                Dim conia As New SqlConnection
                Dim sobui As New SqlConnectionStringBuilder
                Dim manzeile As Long
                manzeile = fakrgmanposgrid.SelectedCells(0).Value
                sobui.DataSource = ServerName
                sobui.InitialCatalog = DatabaseName
                sobui.IntegratedSecurity = False
                sobui.UserID = UserName
                sobui.Password = Password
                conia.ConnectionString = sobui.ConnectionString
                conia.Open()
                Dim erlmeng, rab1, rab2, rab3, manmenge, manewe As Decimal

                ' Same picture lookup and placeholder fallback as in ShowSelectedDetails, this
                ' time for the newly chosen article.
                Dim cmd As SqlCommand = New SqlCommand(StringDecoder.Decode("") + manfakposartikelcombo.SelectedItem + StringDecoder.Decode("&"), conia)
                If Not IsDBNull(cmd.ExecuteScalar) Then
                    Try
                        Dim bv As Byte()

                        bv = CType(cmd.ExecuteScalar(), Byte())
                        manfakpospb.Image = FormDataLoader.BytesToImage(bv)
                    Catch ex As Exception
                        manfakpospb.Image = Resources2.keinbild
                    End Try
                Else
                    manfakpospb.Image = Resources2.keinbild
                End If

                erlmeng = fakrgmanposgrid.SelectedCells(1).Value
                Dim manewkcel As Decimal
                rab1 = CDec(fakrgmanposgrid.SelectedCells(9).Value) / 100
                rab2 = CDec(fakrgmanposgrid.SelectedCells(10).Value) / 100
                rab3 = CDec(fakrgmanposgrid.SelectedCells(8).Value) / 100

                cmd = New SqlCommand(StringDecoder.Decode("") + manfakposartikelcombo.SelectedItem + StringDecoder.Decode("&"), conia)
                Dim reader As SqlDataReader = cmd.ExecuteReader()
                Do While (reader.Read())
                    ' The same net or gross rule as in ReloadPositionGrid, but here manewk ends up
                    ' as the net unit price. That price goes to cell 11, the rate to cell 7 and
                    ' the rounded gross unit price to cell 5, together with the name, description
                    ' and article number.
                    manmenge = reader(StringDecoder.Decode("iŴɱ͵")) : If reader(StringDecoder.Decode("")) = StringDecoder.Decode("Pűɷͤ") Then : manewk = reader(StringDecoder.Decode("uŶɦͫѲ")) : Else : manewkcel = reader(StringDecoder.Decode("uŶɦͫѲ")) : manewk = manewkcel / (1 + (manmenge / 100)) : End If

                    fakrgmanposgrid.SelectedCells(11).Value = CStr(manewk)
                    fakrgmanposgrid.SelectedCells(7).Value = CStr(manmenge)
                    fakrgmanposgrid.SelectedCells(5).Value = CStr(Math.Round(manewk * (1 + (manmenge / 100)), 2))
                    fakrgmanposgrid.SelectedCells(3).Value = reader(StringDecoder.Decode("jŢɯͤ"))
                    fakrgmanposgrid.SelectedCells(6).Value = reader(StringDecoder.Decode(""))
                    fakrgmanposgrid.SelectedCells(2).Value = manfakposartikelcombo.SelectedItem
                Loop

                reader.Close()

                Dim manindex As Decimal
                ' Cell 9 is always overwritten. Without a matching customer row, manindex keeps
                ' its default of 0, so the first discount is reset to "0".
                If FormDataLoader.HasMatchingRow(CustomerNumberLabel2.Text.Substring(15, 8)) Then
                    manindex = FormDataLoader.QueryDecimalValue(FormDataLoader.ExecuteScalarLong(manfakposartikelcombo.SelectedItem))
                End If
                fakrgmanposgrid.SelectedCells(9).Value = manindex.ToString

                manfakpostb8.Text = fakrgmanposgrid.SelectedCells(3).Value.ToString
                manfakpostb9.Text = fakrgmanposgrid.SelectedCells(6).Value.ToString
                erlmeng = fakrgmanposgrid.SelectedCells(1).Value
                manfakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(erlmeng, 5, 3)
                manewe = fakrgmanposgrid.SelectedCells(11).Value
                manfakpostb2.Text = FormDataLoader.FormatDecimal(manewe, 5, 2)
                rab1 = fakrgmanposgrid.SelectedCells(9).Value
                manfakpostb3.Text = FormDataLoader.FormatDecimal(rab1, 5, 2)
                rab2 = fakrgmanposgrid.SelectedCells(10).Value
                manfakpostb4.Text = FormDataLoader.FormatDecimal(rab2, 5, 2)
                rab3 = fakrgmanposgrid.SelectedCells(8).Value
                manfakpostb5.Text = FormDataLoader.FormatDecimal(rab3, 5, 2)
                ' Same sequential-discount calculation as in ShowSelectedDetails, using the values
                ' just written to the row. Cell 4 then gets the net total and cell 5 the gross
                ' total, both rounded to 2 places.
                Dim manmwst As Decimal = fakrgmanposgrid.SelectedCells(7).Value : manfakpostb6.Text = FormDataLoader.FormatDecimal(manmwst, 5, 2) : manewe = erlmeng * manewe : manewe = manewe - (manewe * rab1 / 100) : manewe = manewe - (manewe * rab2 / 100) : manewe = manewe - (manewe * rab3 / 100) : Dim manbrutto As Decimal = manewe * (1 + (manmwst / 100)) : manbrutto = Math.Round(manbrutto, 2)

                manfakpostb7.Text = FormDataLoader.FormatDecimal(manbrutto, 5, 2)
                fakrgmanposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(manewe, 2), 6, 2)
                fakrgmanposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(manbrutto, 2), 6, 2)
                conia.Close()
            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
            ' Both lines sit outside the Try, so after an error the save button still shows and
            ' IsActive is restored, leaving the combo responsive.
            manfakspeichernbutton.Visible = True
            IsActive = True
        End If

    End Sub

End Class
