Imports System.Data.SqlClient

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every position box from the selected grid row, then shows the row's article group,
    ''' article and picture. IsReady stays False while this happens. That keeps the TextChanged
    ''' handlers from showing the save button, and it keeps the article combo's SelectedIndexChanged
    ''' handler from reloading the row from the article table. Unlike the Leave handlers, this
    ''' method writes nothing back to the net and gross cells 4 and 5. It only displays the gross
    ''' amount it computes.
    ''' </summary>
    Public Sub LoadSelectedPosition()
        ' Queued window messages are processed before SelectedCells is read below.
        Application.DoEvents()
        Dim ks As Boolean
        Dim grossTotal As Decimal
        ' With no rows there is nothing to show. The position controls are hidden and the method
        ' returns before any connection is opened.
        If fakrgautoposgrid.Rows.Count = 0 Then
            FormDataLoader.HidePositionControls()
            Exit Sub
        End If
        FormDataLoader.ShowAutoPositionControls()


        Try
            Dim mscneu As New SqlConnection
            Dim mscim As New SqlConnectionStringBuilder
            mscim.DataSource = ServerName
            mscim.InitialCatalog = DatabaseName
            mscim.IntegratedSecurity = False
            mscim.UserID = UserName
            mscim.Password = Password
            mscneu.ConnectionString = mscim.ConnectionString
            mscneu.Open()
            ' From here to the end, code sets the boxes and combos, so every handler guarded by
            ' IsReady stays idle.
            IsReady = False

            ' Cell 3 holds the note and cell 7 the comment. These are the same cells the note and
            ' comment Leave handlers write to.
            autofakpostb8.Text = fakrgautoposgrid.SelectedCells.Item(3).Value.ToString
            autofakpostb9.Text = fakrgautoposgrid.SelectedCells.Item(7).Value.ToString

            ' Cell layout shared by every handler in this class: 1 quantity, 12 unit price, 10, 11
            ' and 9 the three discounts in percent, 8 markup in percent.
            Dim ka As Decimal
            ka = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
            autofakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(ka, 5, 3)
            Dim ki As Decimal
            ki = CDec(fakrgautoposgrid.SelectedCells.Item(12).Value)
            autofakpostb2.Text = FormDataLoader.FormatDecimal(ki, 5, 2)
            Dim kk As Decimal
            kk = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value)
            autofakpostb3.Text = FormDataLoader.FormatDecimal(kk, 5, 2)
            Dim ko As Decimal
            ko = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value)
            autofakpostb4.Text = FormDataLoader.FormatDecimal(ko, 5, 2)
            Dim ku As Decimal
            ku = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value)
            autofakpostb5.Text = FormDataLoader.FormatDecimal(ku, 5, 2)


            Dim kz As Decimal
            kz = CDec(fakrgautoposgrid.SelectedCells.Item(8).Value)
            autofakpostb6.Text = FormDataLoader.FormatDecimal(kz, 5, 2)

            ' Same compounding as in the Leave handlers. Quantity 4 at 25 is 100, discounts of 10,
            ' 0 and 0 leave 90, and a markup of 7 gives 96.30.
            ki = ka * ki

            ki = ki - (ki * kk / 100)
            ki = ki - (ki * ko / 100)
            ki = ki - (ki * ku / 100)

            grossTotal = ki * (1 + (kz / 100))
            grossTotal = Math.Round(grossTotal, 2)


            autofakpostb7.Text = FormDataLoader.FormatDecimal(grossTotal, 5, 2)
            ' The group is looked up by the article name in cell 2, and that name is placed
            ' directly into the query text.
            Dim mscbla5 As New SqlCommand("SELECT Gruppe FROM Positionen WHERE Artikel = '" + fakrgautoposgrid.SelectedCells.Item(2).Value.ToString + StringDecoder.Decode("&"), mscneu)
            ' The group is set first because this raises the group combo's SelectedIndexChanged,
            ' which refills the article list. The article can only be selected once that list
            ' holds it. The refill also selects the first article, and SavePosition ignores that
            ' selection because IsReady is False.
            autofakposgruppecombo.SelectedItem = mscbla5.ExecuteScalar
            autofakposartikelcombo.SelectedItem = fakrgautoposgrid.SelectedCells.Item(2).Value.ToString
            mscbla5 = New SqlCommand("SELECT pic FROM artikel WHERE aname = '" + autofakposartikelcombo.SelectedItem + StringDecoder.Decode("&"), mscneu)
            ' A DBNull picture shows the placeholder image. Otherwise the query runs a second time
            ' to fetch the bytes, and any failure converting them also falls back to the
            ' placeholder.
            ks = IsDBNull(mscbla5.ExecuteScalar)
            If ks = False Then
                Try
                    Dim byba1() As Byte
                    byba1 = mscbla5.ExecuteScalar
                    autofakpospb.Image = FormDataLoader.BytesToImage(byba1)

                Catch ex As Exception
                    autofakpospb.Image = App.Resources.Resources2.keinbild

                End Try

            Else

                autofakpospb.Image = App.Resources.Resources2.keinbild
            End If

            mscneu.Close()



            IsReady = True
            Exit Sub

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected position from the grid only. The database changes when
    ''' SaveInvoiceToDatabase runs, which is why the save button is shown. Nothing happens unless
    ''' exactly one row is selected.
    ''' </summary>
    Private Sub DeleteSelectedRows(sender As Object, e As EventArgs) Handles autofakposdelbutton.Click
        Dim stdo As Long
        Dim ks As Boolean
        FormDataLoader.ResetSearchBox()
        ks = fakrgautoposgrid.SelectedRows.Count = 1
        If ks Then
            stdo = fakrgautoposgrid.SelectedRows.Item(0).Index
            Dim akozeile As DataGridViewRow
            For Each akozeile In fakrgautoposgrid.SelectedRows
                fakrgautoposgrid.Rows.Remove(akozeile)
            Next
            autofakspeichernbutton.Visible = True
            fakrgautoposgrid.Select()
            ks = fakrgautoposgrid.RowCount > 0
            If ks Then

                ' Reselects the row that moved into the removed row's place, or the new last row
                ' when the last one was removed. With three rows, removing index 2 leaves a count
                ' of 2, which is less than 3, so index 1 is selected. Removing index 0 leaves a
                ' count of 2, which is at least 1, so the new index 0 is selected.
                If fakrgautoposgrid.RowCount >= stdo + 1 Then
                    fakrgautoposgrid.Rows(stdo).Selected = True
                Else
                    fakrgautoposgrid.Rows(stdo - 1).Selected = True
                End If


            End If


        End If


    End Sub

    ''' <summary>
    ''' Runs when the article combo changes while IsReady is True. It loads the chosen article's
    ''' record into the selected row: unit price, markup, gross total, note, the artikelnummer field
    ''' into cell 7, and the article name. The row's quantity and three discounts are kept. The
    ''' boxes and both totals are then recomputed from the row, as in the Leave handlers.
    ''' </summary>
    Private Sub SavePosition(sender As Object, e As EventArgs) Handles autofakposartikelcombo.SelectedIndexChanged
        If IsReady Then
            ' Blocks re-entry and keeps the TextChanged handlers quiet while the boxes are
            ' refilled. IsReady is restored after the Catch, so an error does not leave the editor
            ' locked.
            IsReady = False

            Dim ks As Boolean
            Dim grossTotal As Decimal
            Try
                Dim mscneu As New SqlConnection
                Dim mscim As New SqlConnectionStringBuilder
                Dim positionId As Long

                positionId = fakrgautoposgrid.SelectedCells.Item(0).Value
                mscim.DataSource = ServerName
                mscim.InitialCatalog = DatabaseName
                mscim.IntegratedSecurity = False
                mscim.UserID = UserName
                mscim.Password = Password
                mscneu.ConnectionString = mscim.ConnectionString
                mscneu.Open()

                ' Picture handling works as in LoadSelectedPosition: DBNull or a failed conversion
                ' shows the placeholder image.
                Dim mscbla As New SqlCommand("SELECT pic FROM artikel WHERE aname = '" + autofakposartikelcombo.SelectedItem + StringDecoder.Decode("&"), mscneu)
                ks = IsDBNull(mscbla.ExecuteScalar)
                If ks = False Then
                    Try
                        Dim byba1() As Byte
                        byba1 = mscbla.ExecuteScalar
                        autofakpospb.Image = FormDataLoader.BytesToImage(byba1)

                    Catch ex As Exception
                        autofakpospb.Image = App.Resources.Resources2.keinbild

                    End Try

                Else

                    autofakpospb.Image = App.Resources.Resources2.keinbild
                End If


                Dim sdim2 As Decimal
                Dim sdim3 As Decimal
                Dim sdim5 As Decimal
                Dim sdim7 As Decimal
                Dim sdim1 As Decimal
                Dim sdim9 As Decimal
                Dim sdim10 As Decimal


                sdim2 = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
                sdim3 = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value) / 100
                sdim5 = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value) / 100
                sdim7 = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value) / 100
                mscbla = New SqlCommand("SELECT * FROM artikel WHERE aname = '" + autofakposartikelcombo.SelectedItem + StringDecoder.Decode("&"), mscneu)
                Dim sdda As SqlDataReader = mscbla.ExecuteReader
                ' If several article records share the name, each one overwrites the row and the
                ' last one read wins. If none matches, the row keeps its old values but is still
                ' recomputed below.
                Do While sdda.Read
                    ' This percentage becomes the row's markup in cell 8 and is also used to
                    ' convert the stored price below.
                    sdim1 = CDec(sdda(StringDecoder.Decode("iŴɱ͵")))
                    ' When nettobrutto equals the fixed string, the stored price becomes the unit
                    ' price unchanged. Otherwise the stored price is divided by the markup factor,
                    ' so a stored 119 with a percentage of 19 gives a unit price of 100.
                    ks = (sdda("nettobrutto") = StringDecoder.Decode("Pűɷͤ"))
                    If ks Then
                        sdim10 = CDec(sdda(StringDecoder.Decode("uŶɦͫѲ")))
                    Else
                        sdim9 = CDec(sdda(StringDecoder.Decode("uŶɦͫѲ")))
                        sdim10 = sdim9 / (1 + sdim1 / 100)
                    End If
                    fakrgautoposgrid.SelectedCells.Item(12).Value = CStr(sdim10)
                    fakrgautoposgrid.SelectedCells.Item(8).Value = CStr(sdim1)


                    ' Cell 5 is first set from price and markup alone. It is overwritten further
                    ' down, once quantity and the row's discounts are applied.
                    fakrgautoposgrid.SelectedCells.Item(5).Value = CStr(Math.Round(sdim10 * (1 + sdim1 / 100), 2))

                    fakrgautoposgrid.SelectedCells.Item(3).Value = sdda(StringDecoder.Decode("jŢɯͤ"))
                    fakrgautoposgrid.SelectedCells.Item(7).Value = sdda("artikelnummer")
                    fakrgautoposgrid.SelectedCells.Item(2).Value = autofakposartikelcombo.SelectedItem
                Loop
                sdda.Close()
                autofakpostb8.Text = fakrgautoposgrid.SelectedCells.Item(3).Value.ToString
                autofakpostb9.Text = fakrgautoposgrid.SelectedCells.Item(7).Value.ToString

                Dim ka As Decimal
                ka = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
                autofakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(ka, 5, 3)
                Dim ki As Decimal
                ki = CDec(fakrgautoposgrid.SelectedCells.Item(12).Value)
                autofakpostb2.Text = FormDataLoader.FormatDecimal(ki, 5, 2)
                Dim kk As Decimal
                kk = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value)
                autofakpostb3.Text = FormDataLoader.FormatDecimal(kk, 5, 2)
                Dim ko As Decimal
                ko = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value)
                autofakpostb4.Text = FormDataLoader.FormatDecimal(ko, 5, 2)
                Dim ku As Decimal
                ku = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value)
                autofakpostb5.Text = FormDataLoader.FormatDecimal(ku, 5, 2)


                Dim kz As Decimal
                kz = CDec(fakrgautoposgrid.SelectedCells.Item(8).Value)


                autofakpostb6.Text = FormDataLoader.FormatDecimal(kz, 5, 2)

                ' With freshly loaded values, quantity 2 at 100 with discounts of 0, 0 and 0 and a
                ' markup of 19 gives a net of 200 and a gross of 238.00.
                ki = ka * ki

                ki = ki - (ki * kk / 100)
                ki = ki - (ki * ko / 100)
                ki = ki - (ki * ku / 100)

                grossTotal = ki * (1 + (kz / 100))
                grossTotal = Math.Round(grossTotal, 2)


                autofakpostb7.Text = FormDataLoader.FormatDecimal(grossTotal, 5, 2)

                ' Both totals go back into the row, so the grid and the save step see the
                ' quantity-adjusted, discounted figures.
                fakrgautoposgrid.SelectedCells.Item(4).Value = FormDataLoader.FormatDecimal(Math.Round(ki, 2), 6, 2)

                fakrgautoposgrid.SelectedCells.Item(5).Value = FormDataLoader.FormatDecimal(Math.Round(grossTotal, 2), 6, 2)

                mscneu.Close()


            Catch ex As Exception
                FormDataLoader.ReportError(ex)
            End Try
            ' The save button is shown whether or not loading succeeded, because cells may already
            ' have been changed before an error.
            autofakspeichernbutton.Visible = True

            IsReady = True
            Exit Sub


        End If

    End Sub

    ''' <summary>
    ''' Quantity edit. The trimmed text is stored in cell 1 first and then read back, so the
    ''' calculation uses the stored value rather than the raw box text. Quantity 3 at 10 with
    ''' discounts of 10, 0 and 0 and a markup of 19 gives 30, then a net of 27 and a gross of 32.13.
    ''' </summary>
    Private Sub OnQuantityChanged(sender As Object, e As EventArgs) Handles autofakpostb1.Leave
        If IsReady Then
            IsReady = False
            Dim ak As Decimal
            Dim zim As Decimal

            autofakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(autofakpostb1.Text, 5, 3)

            fakrgautoposgrid.SelectedCells.Item(1).Value = autofakpostb1.Text
            ak = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
            autofakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(ak, 5, 3)

            Dim ka As Decimal
            ka = CDec(fakrgautoposgrid.SelectedCells.Item(12).Value)
            autofakpostb2.Text = FormDataLoader.FormatDecimal(ka, 5, 2)
            Dim ki As Decimal
            ki = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value)
            autofakpostb3.Text = FormDataLoader.FormatDecimal(ki, 5, 2)
            Dim kk As Decimal
            kk = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value)
            autofakpostb4.Text = FormDataLoader.FormatDecimal(kk, 5, 2)
            Dim ko As Decimal
            ko = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value)
            autofakpostb5.Text = FormDataLoader.FormatDecimal(ko, 5, 2)


            Dim ku As Decimal
            ku = CDec(fakrgautoposgrid.SelectedCells.Item(8).Value)
            autofakpostb6.Text = FormDataLoader.FormatDecimal(ku, 5, 2)

            ka = ak * ka

            ka = ka - (ka * ki / 100)
            ka = ka - (ka * kk / 100)
            ka = ka - (ka * ko / 100)

            zim = ka * (1 + (ku / 100))
            zim = Math.Round(zim, 2)
            autofakpostb7.Text = FormDataLoader.FormatDecimal(zim, 6, 2)

            fakrgautoposgrid.SelectedCells.Item(4).Value = FormDataLoader.FormatDecimal(Math.Round(ka, 2), 6, 2)

            fakrgautoposgrid.SelectedCells.Item(5).Value = FormDataLoader.FormatDecimal(Math.Round(zim, 2), 6, 2)

            IsReady = True
            Exit Sub

        End If



    End Sub



    ''' <summary>
    ''' Unit price edit. The new price is stored in cell 12 before the row is read back. Input is
    ''' trimmed with 6 and 2, but the box is redisplayed from the cell with 5 and 2, like the other
    ''' value boxes.
    ''' </summary>
    Private Sub OnUnitPriceChanged(sender As Object, e As EventArgs) Handles autofakpostb2.Leave
        If IsReady Then
            IsReady = False
            Dim ak As Decimal
            Dim zim As Decimal


            autofakpostb2.Text = FormDataLoader.FormatDecimalTrimmed(autofakpostb2.Text, 6, 2)


            fakrgautoposgrid.SelectedCells.Item(12).Value = autofakpostb2.Text

            ak = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
            autofakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(ak, 5, 3)


            Dim ka As Decimal
            ka = CDec(fakrgautoposgrid.SelectedCells.Item(12).Value)
            autofakpostb2.Text = FormDataLoader.FormatDecimal(ka, 5, 2)
            Dim ki As Decimal
            ki = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value)
            autofakpostb3.Text = FormDataLoader.FormatDecimal(ki, 5, 2)
            Dim kk As Decimal
            kk = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value)
            autofakpostb4.Text = FormDataLoader.FormatDecimal(kk, 5, 2)
            Dim ko As Decimal
            ko = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value)
            autofakpostb5.Text = FormDataLoader.FormatDecimal(ko, 5, 2)


            Dim ku As Decimal
            ku = CDec(fakrgautoposgrid.SelectedCells.Item(8).Value)
            autofakpostb6.Text = FormDataLoader.FormatDecimal(ku, 5, 2)

            ' Quantity 2 at 12.50 is 25. With no discounts and a markup of 20, the gross is 30.00
            ' and the net written to cell 4 is 25.00.
            ka = ak * ka

            ka = ka - (ka * ki / 100)
            ka = ka - (ka * kk / 100)
            ka = ka - (ka * ko / 100)

            zim = ka * (1 + (ku / 100))
            zim = Math.Round(zim, 2)
            autofakpostb7.Text = FormDataLoader.FormatDecimal(zim, 6, 2)


            fakrgautoposgrid.SelectedCells.Item(4).Value = FormDataLoader.FormatDecimal(Math.Round(ka, 2), 6, 2)

            fakrgautoposgrid.SelectedCells.Item(5).Value = FormDataLoader.FormatDecimal(Math.Round(zim, 2), 6, 2)

            IsReady = True
            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' First discount edit. The new value is stored in cell 10, then the same recalculation from
    ''' the row follows.
    ''' </summary>
    Private Sub OnDiscount1Changed(sender As Object, e As EventArgs) Handles autofakpostb3.Leave
        If IsReady Then
            IsReady = False
            Dim ak As Decimal
            Dim zim As Decimal

            autofakpostb3.Text = FormDataLoader.FormatDecimalTrimmed(autofakpostb3.Text, 3, 2)

            fakrgautoposgrid.SelectedCells.Item(10).Value = autofakpostb3.Text

            ak = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
            autofakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(ak, 5, 3)


            Dim ka As Decimal
            ka = CDec(fakrgautoposgrid.SelectedCells.Item(12).Value)
            autofakpostb2.Text = FormDataLoader.FormatDecimal(ka, 5, 2)
            Dim ki As Decimal
            ki = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value)
            autofakpostb3.Text = FormDataLoader.FormatDecimal(ki, 5, 2)
            Dim kk As Decimal
            kk = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value)
            autofakpostb4.Text = FormDataLoader.FormatDecimal(kk, 5, 2)
            Dim ko As Decimal
            ko = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value)
            autofakpostb5.Text = FormDataLoader.FormatDecimal(ko, 5, 2)


            Dim ku As Decimal
            ku = CDec(fakrgautoposgrid.SelectedCells.Item(8).Value)
            autofakpostb6.Text = FormDataLoader.FormatDecimal(ku, 5, 2)

            ka = ak * ka

            ' Each discount applies to the amount left by the previous one, so 100 with two
            ' discounts of 10 leaves 81, not 80.
            ka = ka - (ka * ki / 100)
            ka = ka - (ka * kk / 100)
            ka = ka - (ka * ko / 100)

            zim = ka * (1 + (ku / 100))
            zim = Math.Round(zim, 2)
            autofakpostb7.Text = FormDataLoader.FormatDecimal(zim, 6, 2)


            fakrgautoposgrid.SelectedCells.Item(4).Value = FormDataLoader.FormatDecimal(Math.Round(ka, 2), 6, 2)

            fakrgautoposgrid.SelectedCells.Item(5).Value = FormDataLoader.FormatDecimal(Math.Round(zim, 2), 6, 2)
            IsReady = True
            Exit Sub
        End If


    End Sub


End Class
