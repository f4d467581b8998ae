' Keeps the selected row of fakrgautoposgrid and the autofakpostb boxes in step as each box loses
' focus. The handlers for the second discount, the third discount and the markup write the box
' into its grid cell. They then reload every box from the row's cells (1 quantity, 12 unit price,
' 10, 11 and 9 discounts, 8 markup) and recompute the totals into box 7 and cells 4 and 5. The
' final-amount handler runs that calculation backwards to derive a new unit price, then repeats
' the same forward pass. All handlers share the IsReady flag: each clears it while working and
' sets it again before returning, and the note and comment handlers only copy cleaned text into
' cells 3 and 7.
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the box tied to cell 11. OnThirdDiscountChanged and OnMarkupChanged repeat these
    ''' exact steps and differ only in which box and cell they write first.
    ''' </summary>
    Private Sub OnSecondDiscountChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autofakpostb4.Leave
        ' Clearing IsReady for the duration means these handlers skip their work while one of them
        ' is already updating boxes and cells.
        If IsReady = True Then
            IsReady = False
            autofakpostb4.Text = FormDataLoader.FormatDecimalTrimmed(autofakpostb4.Text, 3, 2)
            ' The new discount must reach the grid before the reload below, because every value
            ' used in the calculation is read back from the row's cells, not from the boxes.
            fakrgautoposgrid.SelectedCells.Item(11).Value = autofakpostb4.Text
            Dim quantity As Decimal = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
            autofakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(CStr(quantity), 5, 3)

            Dim net, discount1, discount2, discount3 As Decimal
            net = CDec(fakrgautoposgrid.SelectedCells.Item(12).Value)
            autofakpostb2.Text = FormDataLoader.FormatDecimal(CStr(net), 5, 2)
            discount1 = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value)
            autofakpostb3.Text = FormDataLoader.FormatDecimal(CStr(discount1), 5, 2)
            discount2 = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value)
            ' This overwrites the trimmed text set above with the FormatDecimal form of the same
            ' cell value, so all boxes end up in one display format.
            autofakpostb4.Text = FormDataLoader.FormatDecimal(CStr(discount2), 5, 2)
            discount3 = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value)
            autofakpostb5.Text = FormDataLoader.FormatDecimal(CStr(discount3), 5, 2)
            Dim markup As Decimal = CDec(fakrgautoposgrid.SelectedCells.Item(8).Value)
            autofakpostb6.Text = FormDataLoader.FormatDecimal(CStr(markup), 5, 2)

            ' Discounts compound, each taken off what the previous one left. With quantity 3, unit
            ' price 10, discounts 10, 0 and 0, and markup 25, the net goes 30, 27, 27, 27, and the
            ' final amount is 27 × 1.25 = 33.75.
            net = CDec(quantity * net)
            net = CDec(net - (net * discount1) / 100)
            net = CDec(net - (net * discount2 / 100))
            net = CDec(net - (net * discount3 / 100))
            ' discount1 is reused to hold the final amount. The markup is applied once, after all
            ' three discounts.
            discount1 = CDec(net * (1 + markup / 100))
            discount1 = Math.Round(discount1, 2)
            autofakpostb7.Text = FormDataLoader.FormatDecimal(CStr(discount1), 6, 2)
            ' Cell 4 receives the discounted net and cell 5 the marked-up final amount, both
            ' rounded to two places.
            fakrgautoposgrid.SelectedCells.Item(4).Value = FormDataLoader.FormatDecimal(CStr(Math.Round(net, 2)), 6, 2)
            fakrgautoposgrid.SelectedCells.Item(5).Value = FormDataLoader.FormatDecimal(CStr(Math.Round(discount1, 2)), 6, 2)
            ' IsReady is restored only on this path, after every cell and box has been written.
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Same recalculation as OnSecondDiscountChanged, but it starts by storing box 5 into cell 9.
    ''' </summary>
    Private Sub OnThirdDiscountChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autofakpostb5.Leave
        If IsReady = True Then
            IsReady = False
            autofakpostb5.Text = FormDataLoader.FormatDecimalTrimmed(autofakpostb5.Text, 3, 2)
            fakrgautoposgrid.SelectedCells.Item(9).Value = autofakpostb5.Text
            Dim quantity As Decimal = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
            autofakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(CStr(quantity), 5, 3)

            Dim net, discount1, discount2, discount3 As Decimal
            net = CDec(fakrgautoposgrid.SelectedCells.Item(12).Value)
            autofakpostb2.Text = FormDataLoader.FormatDecimal(CStr(net), 5, 2)
            discount1 = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value)
            autofakpostb3.Text = FormDataLoader.FormatDecimal(CStr(discount1), 5, 2)
            discount2 = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value)
            autofakpostb4.Text = FormDataLoader.FormatDecimal(CStr(discount2), 5, 2)
            discount3 = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value)
            autofakpostb5.Text = FormDataLoader.FormatDecimal(CStr(discount3), 5, 2)
            Dim markup As Decimal = CDec(fakrgautoposgrid.SelectedCells.Item(8).Value)
            autofakpostb6.Text = FormDataLoader.FormatDecimal(CStr(markup), 5, 2)

            ' Two discounts of 10 and 5 compound to 14.5 percent off, not 15, because each applies
            ' to the reduced amount.
            net = CDec(quantity * net)
            net = CDec(net - (net * discount1) / 100)
            net = CDec(net - (net * discount2 / 100))
            net = CDec(net - (net * discount3 / 100))
            discount1 = CDec(net * (1 + markup / 100))
            discount1 = Math.Round(discount1, 2)
            autofakpostb7.Text = FormDataLoader.FormatDecimal(CStr(discount1), 6, 2)
            fakrgautoposgrid.SelectedCells.Item(4).Value = FormDataLoader.FormatDecimal(CStr(Math.Round(net, 2)), 6, 2)
            fakrgautoposgrid.SelectedCells.Item(5).Value = FormDataLoader.FormatDecimal(CStr(Math.Round(discount1, 2)), 6, 2)
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Same recalculation again, but the markup from box 6 is stored into cell 8 first.
    ''' </summary>
    Private Sub OnMarkupChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autofakpostb6.Leave
        If IsReady = True Then
            IsReady = False
            autofakpostb6.Text = FormDataLoader.FormatDecimalTrimmed(autofakpostb6.Text, 3, 2)
            fakrgautoposgrid.SelectedCells.Item(8).Value = autofakpostb6.Text
            Dim quantity As Decimal = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
            autofakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(CStr(quantity), 5, 3)

            Dim net, discount1, discount2, discount3 As Decimal
            net = CDec(fakrgautoposgrid.SelectedCells.Item(12).Value)
            autofakpostb2.Text = FormDataLoader.FormatDecimal(CStr(net), 5, 2)
            discount1 = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value)
            autofakpostb3.Text = FormDataLoader.FormatDecimal(CStr(discount1), 5, 2)
            discount2 = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value)
            autofakpostb4.Text = FormDataLoader.FormatDecimal(CStr(discount2), 5, 2)
            discount3 = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value)
            autofakpostb5.Text = FormDataLoader.FormatDecimal(CStr(discount3), 5, 2)
            Dim markup As Decimal = CDec(fakrgautoposgrid.SelectedCells.Item(8).Value)
            autofakpostb6.Text = FormDataLoader.FormatDecimal(CStr(markup), 5, 2)

            net = CDec(quantity * net)
            net = CDec(net - (net * discount1) / 100)
            net = CDec(net - (net * discount2 / 100))
            net = CDec(net - (net * discount3 / 100))
            ' The markup raises the discounted net. A markup of 0 leaves the final amount equal to
            ' the net.
            discount1 = CDec(net * (1 + markup / 100))
            discount1 = Math.Round(discount1, 2)
            autofakpostb7.Text = FormDataLoader.FormatDecimal(CStr(discount1), 6, 2)
            fakrgautoposgrid.SelectedCells.Item(4).Value = FormDataLoader.FormatDecimal(CStr(Math.Round(net, 2)), 6, 2)
            fakrgautoposgrid.SelectedCells.Item(5).Value = FormDataLoader.FormatDecimal(CStr(Math.Round(discount1, 2)), 6, 2)
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Treats box 7 as a target total and solves for the unit price that yields it. The price goes
    ''' into cell 12, and the usual forward pass then refreshes every box and cells 4 and 5.
    ''' </summary>
    Private Sub OnFinalAmountChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autofakpostb7.Leave
        If IsReady = True Then
            IsReady = False
            autofakpostb7.Text = FormDataLoader.FormatDecimalTrimmed(autofakpostb7.Text, 7, 2)
            Dim amount, discount2, discount3, markup As Decimal
            ' All factors are read from the grid before the guard below, which needs them to test
            ' for a zero divisor.
            Dim discount1 As Decimal = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value)
            discount2 = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value)
            discount3 = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value)
            markup = CDec(fakrgautoposgrid.SelectedCells.Item(8).Value)
            Dim quantity As Decimal = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
            ' A quantity of zero or any discount of 100 gives no unit price, so the typed amount
            ' is not applied.
            If quantity = 0 OrElse (1 - discount3 / 100) * (1 - discount1 / 100) * (1 - discount2 / 100) = 0 Then
                ' The flag is restored before the early exit. Box 7 keeps the reformatted typed
                ' amount while the grid cells stay as they were.
                IsReady = True
                Exit Sub
            End If
            ' This undoes the forward steps in reverse. 102.60 / 2 = 51.30, then / 1.20 = 42.75,
            ' then / (0.90 × 0.95 × 1) = 50.
            amount = CDec(autofakpostb7.Text) / quantity
            ' The markup is removed first because the forward pass applies it last.
            Dim price As Decimal = CDec(amount / (1 + markup / 100))
            price = CDec(price / ((1 - discount3 / 100) * (1 - discount1 / 100) * (1 - discount2 / 100)))
            ' The price is stored unrounded, so the forward pass below starts from the exact
            ' derived value.
            fakrgautoposgrid.SelectedCells.Item(12).Value = CStr(price)
            Dim currentQuantity As Decimal = CDec(fakrgautoposgrid.SelectedCells.Item(1).Value)
            autofakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(CStr(currentQuantity), 5, 3)
            ' From here the code matches the forward pass of the other handlers, now reading the
            ' new unit price from cell 12.
            Dim net, currentDiscount1, currentDiscount2, currentDiscount3 As Decimal
            net = CDec(fakrgautoposgrid.SelectedCells.Item(12).Value)
            autofakpostb2.Text = FormDataLoader.FormatDecimal(CStr(net), 5, 2)
            currentDiscount1 = CDec(fakrgautoposgrid.SelectedCells.Item(10).Value)
            autofakpostb3.Text = FormDataLoader.FormatDecimal(CStr(currentDiscount1), 5, 2)
            currentDiscount2 = CDec(fakrgautoposgrid.SelectedCells.Item(11).Value)
            autofakpostb4.Text = FormDataLoader.FormatDecimal(CStr(currentDiscount2), 5, 2)
            currentDiscount3 = CDec(fakrgautoposgrid.SelectedCells.Item(9).Value)
            autofakpostb5.Text = FormDataLoader.FormatDecimal(CStr(currentDiscount3), 5, 2)
            Dim currentMarkup As Decimal = CDec(fakrgautoposgrid.SelectedCells.Item(8).Value)
            autofakpostb6.Text = FormDataLoader.FormatDecimal(CStr(currentMarkup), 5, 2)

            net = CDec(currentQuantity * net)
            net = CDec(net - (net * currentDiscount1) / 100)
            net = CDec(net - (net * currentDiscount2 / 100))
            net = CDec(net - (net * currentDiscount3 / 100))
            amount = CDec(net * (1 + currentMarkup / 100))
            amount = Math.Round(amount, 2)
            ' Box 7 is overwritten with the recomputed, rounded amount, which replaces the text
            ' the user typed.
            autofakpostb7.Text = FormDataLoader.FormatDecimal(CStr(amount), 6, 2)
            fakrgautoposgrid.SelectedCells.Item(4).Value = FormDataLoader.FormatDecimal(CStr(Math.Round(net, 2)), 6, 2)
            fakrgautoposgrid.SelectedCells.Item(5).Value = FormDataLoader.FormatDecimal(CStr(Math.Round(amount, 2)), 6, 2)
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Ampersands are stripped from box 8 and the cleaned text is written to cell 3. No totals are
    ''' recalculated.
    ''' </summary>
    Private Sub OnNoteChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autofakpostb8.Leave
        If IsReady = True Then
            IsReady = False
            autofakpostb8.Text = FormDataLoader.RemoveAmpersands(autofakpostb8.Text)
            fakrgautoposgrid.SelectedCells.Item(3).Value = autofakpostb8.Text
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Same as OnNoteChanged, but for box 9 and cell 7.
    ''' </summary>
    Private Sub OnCommentChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autofakpostb9.Leave
        If IsReady = True Then
            IsReady = False
            autofakpostb9.Text = FormDataLoader.RemoveAmpersands(autofakpostb9.Text)
            fakrgautoposgrid.SelectedCells.Item(7).Value = autofakpostb9.Text
            IsReady = True
        End If
    End Sub
End Class
