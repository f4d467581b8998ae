' Keeps the selected grid row and its edit boxes in step. When the quantity, unit price, one of
' three percentage deductions, VAT or gross total box loses focus, its text is normalized and
' written into the matching cell of the selected row. Every numeric box is then refreshed from the
' row, and the net and gross totals are recomputed into cells 4 and 5. Changing any of these
' boxes, or the name and description boxes, only reveals agkspeichernbutton. The shared IsReady
' flag is cleared for the whole of each Leave handler, so the TextChanged handlers ignore the
' handler's own writes to the boxes.
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

#Region " anlagegehölze "

    ''' <summary>
    ''' Quantity path, the model for the other five numeric handlers. Net is quantity (cell 1) ×
    ''' unit price (cell 12), reduced in turn by the percentages in cells 10, 11 and 9. Gross is net
    ''' × (1 + cell 8 / 100), rounded to 2 places.
    ''' </summary>
    Private Sub HandleQuantityChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PositionQuantityTextBox.Leave
        If IsReady = True Then
            ' Clearing IsReady before any box is written stops the ShowSaveOn… handlers from
            ' treating the writes below as edits; it is set back only at the end of the block.
            IsReady = False
            PositionQuantityTextBox.Text = FormDataLoader.FormatDecimalTrimmed(PositionQuantityTextBox.Text, 5, 3)
            ' SelectedCells(n) is a position in the selection collection, not a column index.
            ' Every handler here relies on the selected cells coming back in the same fixed order.
            PositionGrid.SelectedCells(1).Value = PositionQuantityTextBox.Text

            ' The quantity is read back from the cell rather than from the box, so the figure used
            ' below is what the grid stored, converted implicitly to Decimal.
            Dim b As Decimal = PositionGrid.SelectedCells(1).Value

            PositionQuantityTextBox.Text = FormDataLoader.FormatDecimalTrimmed(b, 5, 3)

            ' Cell 12 supplies the unit price; its box is shown through FormatDecimal, not the
            ' Trimmed variant used for quantity.
            Dim d As Decimal = PositionGrid.SelectedCells(12).Value
            Dim b2 As String = FormDataLoader.FormatDecimal(d, 5, 2)
            PositionUnitPriceTextBox.Text = b2


            Dim a As Decimal = PositionGrid.SelectedCells(10).Value
            DiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(a, 5, 2)

            Dim ba As Decimal = PositionGrid.SelectedCells(11).Value

            OrderDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(ba, 5, 2)

            Dim be As Decimal = PositionGrid.SelectedCells(9).Value
            DeliveryDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(be, 5, 2)

            Dim bi As Decimal = PositionGrid.SelectedCells(8).Value
            VatPercentTextBox.Text = FormDataLoader.FormatDecimal(bi, 5, 2)


            ' Worked example: quantity 2 × unit price 25 gives 50. Then 10 % in cell 10 leaves 45,
            ' 5 % in cell 11 leaves 42.75, and 0 % in cell 9 leaves 42.75.
            d = b * d
            ' Each deduction applies to the already reduced amount, so 10 % and 5 % compound to
            ' 14.5 %, not 15 %. The order of the three makes no difference, because the result
            ' equals multiplying by their three factors.
            d = d - (d * a / 100)
            d = d - (d * ba / 100)
            d = d - (d * be / 100)

            Dim c As Decimal
            ' With 19 % in cell 8, 42.75 × 1.19 = 50.8725, rounded to 50.87. Only the gross is
            ' rounded here; d keeps full precision until it is written to cell 4.
            c = d * (New Decimal(1) + (bi / 100))
            c = Math.Round(c, 2)
            GrossTotalTextBox.Text = FormDataLoader.FormatDecimal(c, 6, 2)

            ' Both totals go into the grid as formatted strings, not Decimals, so in the example
            ' cells 4 and 5 receive 42.75 and 50.87.
            PositionGrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(d, 2), 6, 2)
            PositionGrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(c, 2), 6, 2)
            ' Restoring IsReady re-arms the TextChanged handlers for the next edit.
            IsReady = True

        End If
    End Sub
    ''' <summary>
    ''' Only reveals agkspeichernbutton; the recalculation waits for the box's Leave event.
    ''' </summary>
    Private Sub ShowSaveOnUnitPriceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PositionUnitPriceTextBox.TextChanged
        If IsReady = True Then agkspeichernbutton.Visible = True
    End Sub
    ''' <summary>
    ''' Same steps as HandleQuantityChanged, except that this box is written to cell 12 first.
    ''' </summary>
    Private Sub HandleUnitPriceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PositionUnitPriceTextBox.Leave
        If IsReady = True Then
            IsReady = False
            Dim d As Decimal
            ' Unit price text is normalized with arguments 6, 2 rather than the 5, 3 used for
            ' quantity. The normalized text, not a Decimal, is what lands in cell 12.
            PositionUnitPriceTextBox.Text = FormDataLoader.FormatDecimalTrimmed(PositionUnitPriceTextBox.Text, 6, 2)
            PositionGrid.SelectedCells(12).Value = PositionUnitPriceTextBox.Text

            Dim b As Decimal = PositionGrid.SelectedCells(1).Value
            PositionQuantityTextBox.Text = FormDataLoader.FormatDecimalTrimmed(b, 5, 3)

            d = PositionGrid.SelectedCells(12).Value
            Dim b2 As String = FormDataLoader.FormatDecimal(d, 5, 2)
            ' The box is rewritten from cell 12, so it shows the stored price in display form even
            ' if the typed text differed.
            PositionUnitPriceTextBox.Text = b2


            Dim a As Decimal = PositionGrid.SelectedCells(10).Value
            DiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(a, 5, 2)

            Dim ba As Decimal = PositionGrid.SelectedCells(11).Value

            OrderDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(ba, 5, 2)

            Dim be As Decimal = PositionGrid.SelectedCells(9).Value
            DeliveryDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(be, 5, 2)

            Dim bi As Decimal = PositionGrid.SelectedCells(8).Value
            VatPercentTextBox.Text = FormDataLoader.FormatDecimal(bi, 5, 2)


            d = b * d
            d = d - (d * a / 100)
            d = d - (d * ba / 100)
            d = d - (d * be / 100)

            Dim c As Decimal
            c = d * (New Decimal(1) + (bi / 100))
            c = Math.Round(c, 2)
            GrossTotalTextBox.Text = FormDataLoader.FormatDecimal(c, 6, 2)

            PositionGrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(d, 2), 6, 2)
            PositionGrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(c, 2), 6, 2)
            IsReady = True

        End If
    End Sub
    Private Sub ShowSaveOnDiscountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiscountPercentTextBox.TextChanged
        If IsReady = True Then agkspeichernbutton.Visible = True
    End Sub
    ''' <summary>
    ''' Same steps as HandleQuantityChanged, except that this box is written to cell 10 first.
    ''' </summary>
    Private Sub HandleDiscountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DiscountPercentTextBox.Leave
        If IsReady = True Then
            IsReady = False
            Dim d As Decimal
            ' Percentage boxes are normalized with 3, 2 on the way in, but FormatDecimal(…, 5, 2)
            ' rewrites them a few lines later, so the final text comes from that second call.
            DiscountPercentTextBox.Text = FormDataLoader.FormatDecimalTrimmed(DiscountPercentTextBox.Text, 3, 2)
            PositionGrid.SelectedCells(10).Value = DiscountPercentTextBox.Text

            Dim b As Decimal = PositionGrid.SelectedCells(1).Value
            PositionQuantityTextBox.Text = FormDataLoader.FormatDecimalTrimmed(b, 5, 3)

            d = PositionGrid.SelectedCells(12).Value
            Dim b2 As String = FormDataLoader.FormatDecimal(d, 5, 2)
            PositionUnitPriceTextBox.Text = b2


            Dim a As Decimal = PositionGrid.SelectedCells(10).Value
            ' DiscountPercentTextBox is written a second time here, from the cell value just
            ' stored.
            DiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(a, 5, 2)

            Dim ba As Decimal = PositionGrid.SelectedCells(11).Value

            OrderDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(ba, 5, 2)

            Dim be As Decimal = PositionGrid.SelectedCells(9).Value
            DeliveryDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(be, 5, 2)

            Dim bi As Decimal = PositionGrid.SelectedCells(8).Value
            VatPercentTextBox.Text = FormDataLoader.FormatDecimal(bi, 5, 2)


            d = b * d
            d = d - (d * a / 100)
            d = d - (d * ba / 100)
            d = d - (d * be / 100)

            Dim c As Decimal
            c = d * (New Decimal(1) + (bi / 100))
            c = Math.Round(c, 2)
            GrossTotalTextBox.Text = FormDataLoader.FormatDecimal(c, 6, 2)

            PositionGrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(d, 2), 6, 2)
            PositionGrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(c, 2), 6, 2)
            IsReady = True

        End If
    End Sub
    Private Sub ShowSaveOnOrderDiscountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrderDiscountPercentTextBox.TextChanged
        If IsReady = True Then agkspeichernbutton.Visible = True
    End Sub
    ''' <summary>
    ''' Same steps as HandleQuantityChanged, except that this box is written to cell 11 first.
    ''' </summary>
    Private Sub HandleOrderDiscountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrderDiscountPercentTextBox.Leave
        If IsReady = True Then
            IsReady = False
            Dim d As Decimal
            ' The order discount typed here reaches the calculation only through cell 11, which is
            ' read back below.
            OrderDiscountPercentTextBox.Text = FormDataLoader.FormatDecimalTrimmed(OrderDiscountPercentTextBox.Text, 3, 2)
            PositionGrid.SelectedCells(11).Value = OrderDiscountPercentTextBox.Text

            Dim b As Decimal = PositionGrid.SelectedCells(1).Value
            PositionQuantityTextBox.Text = FormDataLoader.FormatDecimalTrimmed(b, 5, 3)

            d = PositionGrid.SelectedCells(12).Value
            Dim b2 As String = FormDataLoader.FormatDecimal(d, 5, 2)
            PositionUnitPriceTextBox.Text = b2


            Dim a As Decimal = PositionGrid.SelectedCells(10).Value
            DiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(a, 5, 2)

            Dim ba As Decimal = PositionGrid.SelectedCells(11).Value

            OrderDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(ba, 5, 2)

            Dim be As Decimal = PositionGrid.SelectedCells(9).Value
            DeliveryDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(be, 5, 2)

            Dim bi As Decimal = PositionGrid.SelectedCells(8).Value
            VatPercentTextBox.Text = FormDataLoader.FormatDecimal(bi, 5, 2)


            d = b * d
            d = d - (d * a / 100)
            d = d - (d * ba / 100)
            d = d - (d * be / 100)

            Dim c As Decimal
            c = d * (New Decimal(1) + (bi / 100))
            c = Math.Round(c, 2)
            GrossTotalTextBox.Text = FormDataLoader.FormatDecimal(c, 6, 2)

            PositionGrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(d, 2), 6, 2)
            PositionGrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(c, 2), 6, 2)
            IsReady = True

        End If
    End Sub
    Private Sub ShowSaveOnDeliveryDiscountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeliveryDiscountPercentTextBox.TextChanged
        If IsReady = True Then agkspeichernbutton.Visible = True
    End Sub
    ''' <summary>
    ''' Same steps as HandleQuantityChanged, except that this box is written to cell 9 first.
    ''' </summary>
    Private Sub HandleDeliveryDiscountChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeliveryDiscountPercentTextBox.Leave
        If IsReady = True Then
            IsReady = False
            Dim d As Decimal
            ' The delivery percentage is stored as typed; a negative value raises the net instead
            ' of lowering it.
            DeliveryDiscountPercentTextBox.Text = FormDataLoader.FormatDecimalTrimmed(DeliveryDiscountPercentTextBox.Text, 3, 2)
            PositionGrid.SelectedCells(9).Value = DeliveryDiscountPercentTextBox.Text

            Dim b As Decimal = PositionGrid.SelectedCells(1).Value
            PositionQuantityTextBox.Text = FormDataLoader.FormatDecimalTrimmed(b, 5, 3)

            d = PositionGrid.SelectedCells(12).Value
            Dim b2 As String = FormDataLoader.FormatDecimal(d, 5, 2)
            PositionUnitPriceTextBox.Text = b2


            Dim a As Decimal = PositionGrid.SelectedCells(10).Value
            DiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(a, 5, 2)

            Dim ba As Decimal = PositionGrid.SelectedCells(11).Value

            OrderDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(ba, 5, 2)

            Dim be As Decimal = PositionGrid.SelectedCells(9).Value
            DeliveryDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(be, 5, 2)

            Dim bi As Decimal = PositionGrid.SelectedCells(8).Value
            VatPercentTextBox.Text = FormDataLoader.FormatDecimal(bi, 5, 2)


            d = b * d
            d = d - (d * a / 100)
            d = d - (d * ba / 100)
            ' A value of 100 in cell 9 removes the whole remainder: 42.75 − 42.75 × 100 / 100 = 0,
            ' so net and gross both become 0.00.
            d = d - (d * be / 100)

            Dim c As Decimal
            c = d * (New Decimal(1) + (bi / 100))
            c = Math.Round(c, 2)
            GrossTotalTextBox.Text = FormDataLoader.FormatDecimal(c, 6, 2)

            PositionGrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(d, 2), 6, 2)
            PositionGrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(c, 2), 6, 2)
            IsReady = True

        End If
    End Sub
    Private Sub ShowSaveOnVatChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VatPercentTextBox.TextChanged
        If IsReady = True Then agkspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Same steps as HandleQuantityChanged, except that this box is written to cell 8 first.
    ''' </summary>
    Private Sub HandleVatChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VatPercentTextBox.Leave
        If IsReady = True Then
            IsReady = False
            Dim d As Decimal
            VatPercentTextBox.Text = FormDataLoader.FormatDecimalTrimmed(VatPercentTextBox.Text, 3, 2)
            ' VAT in cell 8 affects only the gross; the net written to cell 4 comes out the same
            ' as before this edit.
            PositionGrid.SelectedCells(8).Value = VatPercentTextBox.Text

            Dim b As Decimal = PositionGrid.SelectedCells(1).Value
            PositionQuantityTextBox.Text = FormDataLoader.FormatDecimalTrimmed(b, 5, 3)

            d = PositionGrid.SelectedCells(12).Value
            Dim b2 As String = FormDataLoader.FormatDecimal(d, 5, 2)
            PositionUnitPriceTextBox.Text = b2


            Dim a As Decimal = PositionGrid.SelectedCells(10).Value
            DiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(a, 5, 2)

            Dim ba As Decimal = PositionGrid.SelectedCells(11).Value

            OrderDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(ba, 5, 2)

            Dim be As Decimal = PositionGrid.SelectedCells(9).Value
            DeliveryDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(be, 5, 2)

            Dim bi As Decimal = PositionGrid.SelectedCells(8).Value
            VatPercentTextBox.Text = FormDataLoader.FormatDecimal(bi, 5, 2)


            d = b * d
            d = d - (d * a / 100)
            d = d - (d * ba / 100)
            d = d - (d * be / 100)

            Dim c As Decimal
            ' With a VAT of 0, the gross equals the net rounded to 2 places.
            c = d * (New Decimal(1) + (bi / 100))
            c = Math.Round(c, 2)
            GrossTotalTextBox.Text = FormDataLoader.FormatDecimal(c, 6, 2)

            PositionGrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(d, 2), 6, 2)
            PositionGrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(c, 2), 6, 2)
            IsReady = True

        End If
    End Sub
    Private Sub ShowSaveOnGrossTotalChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrossTotalTextBox.TextChanged
        If IsReady = True Then agkspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Runs the calculation backwards to derive a unit price for cell 12. It then repeats the
    ''' forward pass, so every box and cells 4 and 5 are rebuilt from that price. The gross shown
    ''' afterwards is recomputed from the derived price rather than kept as typed.
    ''' </summary>
    Private Sub HandleGrossTotalChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrossTotalTextBox.Leave
        If IsReady = True Then
            IsReady = False
            ' Unlike the other handlers, the typed value is not stored in a cell; it serves only
            ' as input for deriving the unit price, and cell 5 is overwritten later.
            GrossTotalTextBox.Text = FormDataLoader.FormatDecimalTrimmed(GrossTotalTextBox.Text, 7, 2)

            Dim d, netto, b As Decimal
            Dim a As Decimal = PositionGrid.SelectedCells(10).Value
            Dim ba As Decimal = PositionGrid.SelectedCells(11).Value

            Dim be As Decimal = PositionGrid.SelectedCells(9).Value
            Dim bi As Decimal = PositionGrid.SelectedCells(8).Value
            ' d holds the cell-1 quantity for the guard and the division below.
            d = PositionGrid.SelectedCells(1).Value
            ' A zero in cell 1, or a deduction of exactly 100 %, gives no unit price, so the typed
            ' gross is not applied.
            If d = 0 OrElse (New Decimal(1) - (be / 100)) * (New Decimal(1) - (a / 100)) * (New Decimal(1) - (ba / 100)) = 0 Then
                ' On this early exit, the box keeps the normalized text as typed and no cell is
                ' changed.
                IsReady = True
                Exit Sub
            End If


            ' Dividing by cell 1 gives the gross for one unit of cell 1.
            netto = CDec(GrossTotalTextBox.Text) / d

            ' Removing VAT: with 19 % in cell 8 and a gross of 50.87 for quantity 2, netto is
            ' 25.435, and 25.435 / 1.19 ≈ 21.374.
            b = netto / (New Decimal(1) + (bi / 100))
            ' This undoes the three compounding deductions by dividing by their product. With 10
            ' %, 5 % and 0 %: 0.9 × 0.95 × 1 = 0.855, so 42.748 / 0.855 ≈ 49.998.
            b = b / ((New Decimal(1) - (be / 100)) * (New Decimal(1) - (a / 100)) * (New Decimal(1) - (ba / 100)))



            ' Continuing, 21.374 / 0.855 ≈ 24.999. CStr writes that unrounded value to cell 12,
            ' and only the box below shows it with 2 decimals, so later edits compute from the
            ' full-precision price.
            PositionGrid.SelectedCells(12).Value = CStr(b)

            ' From here on, the steps repeat the forward pass of HandleQuantityChanged, with d as
            ' the quantity and b as the unit price.
            d = PositionGrid.SelectedCells(1).Value
            PositionQuantityTextBox.Text = FormDataLoader.FormatDecimalTrimmed(d, 5, 3)

            b = PositionGrid.SelectedCells(12).Value
            Dim b2 As String = FormDataLoader.FormatDecimal(b, 5, 2)
            PositionUnitPriceTextBox.Text = b2


            a = PositionGrid.SelectedCells(10).Value
            DiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(a, 5, 2)

            ba = PositionGrid.SelectedCells(11).Value

            OrderDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(ba, 5, 2)

            be = PositionGrid.SelectedCells(9).Value
            DeliveryDiscountPercentTextBox.Text = FormDataLoader.FormatDecimal(be, 5, 2)

            bi = PositionGrid.SelectedCells(8).Value
            VatPercentTextBox.Text = FormDataLoader.FormatDecimal(bi, 5, 2)


            ' In the example, 2 × 24.999… reduced by 10 % and 5 % comes back to about 42.75, so
            ' cell 4 and the gross return to 42.75 and 50.87.
            b = d * b
            b = b - (b * a / 100)
            b = b - (b * ba / 100)
            b = b - (b * be / 100)

            Dim c As Decimal
            c = b * (New Decimal(1) + (bi / 100))
            c = Math.Round(c, 2)
            GrossTotalTextBox.Text = FormDataLoader.FormatDecimal(c, 6, 2)

            PositionGrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(b, 2), 6, 2)
            PositionGrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(c, 2), 6, 2)
            IsReady = True

        End If
    End Sub
    ''' <summary>
    ''' Wired to NameTextBox.TextChanged, not to any total; it only reveals agkspeichernbutton.
    ''' </summary>
    Private Sub ShowSaveOnNetTotalChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameTextBox.TextChanged
        If IsReady = True Then agkspeichernbutton.Visible = True
    End Sub

    ''' <summary>
    ''' Wired to agkposbeschreibungtb.TextChanged, with the same save-button rule as the other
    ''' boxes.
    ''' </summary>
    Private Sub ShowSaveOnCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles agkposbeschreibungtb.TextChanged
        If IsReady = True Then agkspeichernbutton.Visible = True
    End Sub

    Private Sub HandleNameChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameTextBox.Leave
        If IsReady = True Then
            IsReady = False
            ' The name passes through RemoveAmpersands, and the result is written back to the box
            ' as well as to cell 3, so both hold the same text. No totals are recomputed, because
            ' no numeric cell changes.
            NameTextBox.Text = FormDataLoader.RemoveAmpersands(NameTextBox.Text)
            PositionGrid.SelectedCells(3).Value = NameTextBox.Text
            IsReady = True

        End If
    End Sub

    Private Sub HandleDescriptionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles agkposbeschreibungtb.Leave
        If IsReady = True Then
            IsReady = False
            ' Same treatment as the name box, but the result goes to cell 7.
            agkposbeschreibungtb.Text = FormDataLoader.RemoveAmpersands(agkposbeschreibungtb.Text)
            PositionGrid.SelectedCells(7).Value = agkposbeschreibungtb.Text
            IsReady = True

        End If
    End Sub


#End Region

End Class
