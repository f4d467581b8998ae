' Keeps the grid's selected row and the edit boxes manfakpostb1 to manfakpostb9 in step. Each
' box's Leave handler normalises the typed text and writes it into one of fakrgmanposgrid's
' selected cells. It then reads every numeric cell back, refreshes all the boxes and recomputes
' the derived cells 4 and 5. The numeric path multiplies karton by hrgkar, reduces it by disk1,
' disk2 and disk3 percent in turn, then adds ppn percent. The total box runs that path backwards
' to find hrgkar. The shared IsActive flag gates every handler and stays False while a numeric
' handler rewrites the boxes.
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The typed karton is normalised and written to cell 1 before anything is read. This lets the
    ''' recomputation below see the new value, and the box is then reformatted from what the cell
    ''' actually holds.
    ''' </summary>
    Private Sub HandleManualQuantityChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakpostb1.Leave
        ' IsActive is cleared for the whole update and set back at the end. Every Leave handler in
        ' this class checks it first and returns without touching the grid while it is False.
        If IsActive = True Then
            IsActive = False
            manfakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(manfakpostb1.Text, 5, 3)
            fakrgmanposgrid.SelectedCells.Item(1).Value = manfakpostb1.Text
            ' Cells are addressed by their position in SelectedCells, not by column name. Each
            ' value converts implicitly to Decimal, so the string just written to cell 1 is parsed
            ' back here.
            Dim karton As Decimal = fakrgmanposgrid.SelectedCells.Item(1).Value
            manfakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(karton, 5, 3)
            Dim hrgkar As Decimal = fakrgmanposgrid.SelectedCells.Item(11).Value
            ' Every box is refreshed from the grid, not only the edited one, so after the edit all
            ' boxes show the values the row now stores.
            manfakpostb2.Text = FormDataLoader.FormatDecimal(hrgkar, 5, 2)
            Dim disk1 As Decimal = fakrgmanposgrid.SelectedCells.Item(9).Value
            manfakpostb3.Text = FormDataLoader.FormatDecimal(disk1, 5, 2)
            Dim disk2 As Decimal = fakrgmanposgrid.SelectedCells.Item(10).Value
            manfakpostb4.Text = FormDataLoader.FormatDecimal(disk2, 5, 2)
            Dim disk3 As Decimal = fakrgmanposgrid.SelectedCells.Item(8).Value
            manfakpostb5.Text = FormDataLoader.FormatDecimal(disk3, 5, 2)
            Dim ppn As Decimal = fakrgmanposgrid.SelectedCells.Item(7).Value
            manfakpostb6.Text = FormDataLoader.FormatDecimal(ppn, 5, 2)
            ' The reductions compound rather than add. With karton 10 and hrgkar 5 the amount is
            ' 50; disk1 10 leaves 45; disk2 5 leaves 42.75; disk3 0 keeps 42.75. That is a total
            ' cut of 14.5 percent, not 15.
            hrgkar = karton * hrgkar
            hrgkar = hrgkar - ((hrgkar * disk1) / 100)
            hrgkar = hrgkar - ((hrgkar * disk2) / 100)
            hrgkar = hrgkar - ((hrgkar * disk3) / 100)
            ' ppn is added on top of the reduced amount: 42.75 with ppn 11 gives 47.4525, which
            ' rounds to 47.45.
            Dim totperitem As Decimal = hrgkar * (1 + (ppn / 100))
            totperitem = Math.Round(totperitem, 2)
            manfakpostb7.Text = FormDataLoader.FormatDecimal(totperitem, 6, 2)
            ' Cell 4 gets the reduced amount and cell 5 the amount with ppn, both rounded to two
            ' places. totperitem comes from the unrounded hrgkar, so cell 5 can differ by a cent
            ' from the rounded cell 4 times (1 + ppn/100).
            fakrgmanposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(hrgkar, 2), 6, 2)
            fakrgmanposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(totperitem, 2), 6, 2)
            IsActive = True
        End If
    End Sub
    ''' <summary>
    ''' Follows the same sequence as the karton handler, but the edited value goes into cell 11
    ''' first. Here the box text is normalised with arguments 6, 2, and it is redisplayed below from
    ''' the cell with 5, 2.
    ''' </summary>
    Private Sub HandleManualUnitPriceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakpostb2.Leave
        If IsActive = True Then
            IsActive = False
            manfakpostb2.Text = FormDataLoader.FormatDecimalTrimmed(manfakpostb2.Text, 6, 2)
            fakrgmanposgrid.SelectedCells.Item(11).Value = manfakpostb2.Text
            Dim karton As Decimal = fakrgmanposgrid.SelectedCells.Item(1).Value
            manfakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(karton, 5, 3)
            Dim hrgkar As Decimal = fakrgmanposgrid.SelectedCells.Item(11).Value
            manfakpostb2.Text = FormDataLoader.FormatDecimal(hrgkar, 5, 2)
            Dim disk1 As Decimal = fakrgmanposgrid.SelectedCells.Item(9).Value
            manfakpostb3.Text = FormDataLoader.FormatDecimal(disk1, 5, 2)
            Dim disk2 As Decimal = fakrgmanposgrid.SelectedCells.Item(10).Value
            manfakpostb4.Text = FormDataLoader.FormatDecimal(disk2, 5, 2)
            Dim disk3 As Decimal = fakrgmanposgrid.SelectedCells.Item(8).Value
            manfakpostb5.Text = FormDataLoader.FormatDecimal(disk3, 5, 2)
            Dim ppn As Decimal = fakrgmanposgrid.SelectedCells.Item(7).Value
            manfakpostb6.Text = FormDataLoader.FormatDecimal(ppn, 5, 2)
            hrgkar = karton * hrgkar
            hrgkar = hrgkar - ((hrgkar * disk1) / 100)
            hrgkar = hrgkar - ((hrgkar * disk2) / 100)
            hrgkar = hrgkar - ((hrgkar * disk3) / 100)
            Dim totperitem As Decimal = hrgkar * (1 + (ppn / 100))
            totperitem = Math.Round(totperitem, 2)
            manfakpostb7.Text = FormDataLoader.FormatDecimal(totperitem, 6, 2)
            fakrgmanposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(hrgkar, 2), 6, 2)
            fakrgmanposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(totperitem, 2), 6, 2)
            IsActive = True
        End If
    End Sub

    ''' <summary>
    ''' Edits disk1, stored in cell 9. Because the reductions multiply, a new disk1 also shifts the
    ''' base that disk2 and disk3 are taken from.
    ''' </summary>
    Private Sub HandleRate1Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakpostb3.Leave
        If IsActive = True Then
            IsActive = False
            manfakpostb3.Text = FormDataLoader.FormatDecimalTrimmed(manfakpostb3.Text, 3, 2)
            fakrgmanposgrid.SelectedCells.Item(9).Value = manfakpostb3.Text
            Dim karton As Decimal = fakrgmanposgrid.SelectedCells.Item(1).Value
            manfakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(karton, 5, 3)
            Dim hrgkar As Decimal = fakrgmanposgrid.SelectedCells.Item(11).Value
            manfakpostb2.Text = FormDataLoader.FormatDecimal(hrgkar, 5, 2)
            Dim disk1 As Decimal = fakrgmanposgrid.SelectedCells.Item(9).Value
            manfakpostb3.Text = FormDataLoader.FormatDecimal(disk1, 5, 2)
            Dim disk2 As Decimal = fakrgmanposgrid.SelectedCells.Item(10).Value
            manfakpostb4.Text = FormDataLoader.FormatDecimal(disk2, 5, 2)
            Dim disk3 As Decimal = fakrgmanposgrid.SelectedCells.Item(8).Value
            manfakpostb5.Text = FormDataLoader.FormatDecimal(disk3, 5, 2)
            Dim ppn As Decimal = fakrgmanposgrid.SelectedCells.Item(7).Value
            manfakpostb6.Text = FormDataLoader.FormatDecimal(ppn, 5, 2)
            hrgkar = karton * hrgkar
            hrgkar = hrgkar - ((hrgkar * disk1) / 100)
            hrgkar = hrgkar - ((hrgkar * disk2) / 100)
            hrgkar = hrgkar - ((hrgkar * disk3) / 100)
            Dim totperitem As Decimal = hrgkar * (1 + (ppn / 100))
            totperitem = Math.Round(totperitem, 2)
            manfakpostb7.Text = FormDataLoader.FormatDecimal(totperitem, 6, 2)
            fakrgmanposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(hrgkar, 2), 6, 2)
            fakrgmanposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(totperitem, 2), 6, 2)
            IsActive = True
        End If
    End Sub
    ''' <summary>
    ''' Edits disk2 in cell 10. The cell positions do not follow the box order (disk3 is cell 8, ppn
    ''' is cell 7), and every handler here repeats the same positions, so a change to the grid's
    ''' columns must be made in all of them.
    ''' </summary>
    Private Sub HandleRate2Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakpostb4.Leave
        If IsActive = True Then
            IsActive = False
            manfakpostb4.Text = FormDataLoader.FormatDecimalTrimmed(manfakpostb4.Text, 3, 2)
            fakrgmanposgrid.SelectedCells.Item(10).Value = manfakpostb4.Text
            Dim karton As Decimal = fakrgmanposgrid.SelectedCells.Item(1).Value
            manfakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(karton, 5, 3)
            Dim hrgkar As Decimal = fakrgmanposgrid.SelectedCells.Item(11).Value
            manfakpostb2.Text = FormDataLoader.FormatDecimal(hrgkar, 5, 2)
            Dim disk1 As Decimal = fakrgmanposgrid.SelectedCells.Item(9).Value
            manfakpostb3.Text = FormDataLoader.FormatDecimal(disk1, 5, 2)
            Dim disk2 As Decimal = fakrgmanposgrid.SelectedCells.Item(10).Value
            manfakpostb4.Text = FormDataLoader.FormatDecimal(disk2, 5, 2)
            Dim disk3 As Decimal = fakrgmanposgrid.SelectedCells.Item(8).Value
            manfakpostb5.Text = FormDataLoader.FormatDecimal(disk3, 5, 2)
            Dim ppn As Decimal = fakrgmanposgrid.SelectedCells.Item(7).Value
            manfakpostb6.Text = FormDataLoader.FormatDecimal(ppn, 5, 2)
            hrgkar = karton * hrgkar
            hrgkar = hrgkar - ((hrgkar * disk1) / 100)
            hrgkar = hrgkar - ((hrgkar * disk2) / 100)
            hrgkar = hrgkar - ((hrgkar * disk3) / 100)
            Dim totperitem As Decimal = hrgkar * (1 + (ppn / 100))
            totperitem = Math.Round(totperitem, 2)
            manfakpostb7.Text = FormDataLoader.FormatDecimal(totperitem, 6, 2)
            fakrgmanposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(hrgkar, 2), 6, 2)
            fakrgmanposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(totperitem, 2), 6, 2)
            IsActive = True
        End If
    End Sub
    ''' <summary>
    ''' Edits disk3 in cell 8. It is applied last, but since each step multiplies by (1 - d/100),
    ''' the order of the three reductions does not change the result beyond Decimal precision.
    ''' </summary>
    Private Sub HandleRate3Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakpostb5.Leave
        If IsActive = True Then
            IsActive = False
            manfakpostb5.Text = FormDataLoader.FormatDecimalTrimmed(manfakpostb5.Text, 3, 2)
            fakrgmanposgrid.SelectedCells.Item(8).Value = manfakpostb5.Text
            Dim karton As Decimal = fakrgmanposgrid.SelectedCells.Item(1).Value
            manfakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(karton, 5, 3)
            Dim hrgkar As Decimal = fakrgmanposgrid.SelectedCells.Item(11).Value
            manfakpostb2.Text = FormDataLoader.FormatDecimal(hrgkar, 5, 2)
            Dim disk1 As Decimal = fakrgmanposgrid.SelectedCells.Item(9).Value
            manfakpostb3.Text = FormDataLoader.FormatDecimal(disk1, 5, 2)
            Dim disk2 As Decimal = fakrgmanposgrid.SelectedCells.Item(10).Value
            manfakpostb4.Text = FormDataLoader.FormatDecimal(disk2, 5, 2)
            Dim disk3 As Decimal = fakrgmanposgrid.SelectedCells.Item(8).Value
            manfakpostb5.Text = FormDataLoader.FormatDecimal(disk3, 5, 2)
            Dim ppn As Decimal = fakrgmanposgrid.SelectedCells.Item(7).Value
            manfakpostb6.Text = FormDataLoader.FormatDecimal(ppn, 5, 2)
            hrgkar = karton * hrgkar
            hrgkar = hrgkar - ((hrgkar * disk1) / 100)
            hrgkar = hrgkar - ((hrgkar * disk2) / 100)
            hrgkar = hrgkar - ((hrgkar * disk3) / 100)
            Dim totperitem As Decimal = hrgkar * (1 + (ppn / 100))
            totperitem = Math.Round(totperitem, 2)
            manfakpostb7.Text = FormDataLoader.FormatDecimal(totperitem, 6, 2)
            fakrgmanposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(hrgkar, 2), 6, 2)
            fakrgmanposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(totperitem, 2), 6, 2)
            IsActive = True
        End If
    End Sub
    ''' <summary>
    ''' Edits ppn in cell 7. ppn enters only the last step, so cell 4 keeps its value and only
    ''' manfakpostb7 and cell 5 change.
    ''' </summary>
    Private Sub HandleRate4Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakpostb6.Leave
        If IsActive = True Then
            IsActive = False
            manfakpostb6.Text = FormDataLoader.FormatDecimalTrimmed(manfakpostb6.Text, 3, 2)
            fakrgmanposgrid.SelectedCells.Item(7).Value = manfakpostb6.Text
            Dim karton As Decimal = fakrgmanposgrid.SelectedCells.Item(1).Value
            manfakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(karton, 5, 3)
            Dim hrgkar As Decimal = fakrgmanposgrid.SelectedCells.Item(11).Value
            manfakpostb2.Text = FormDataLoader.FormatDecimal(hrgkar, 5, 2)
            Dim disk1 As Decimal = fakrgmanposgrid.SelectedCells.Item(9).Value
            manfakpostb3.Text = FormDataLoader.FormatDecimal(disk1, 5, 2)
            Dim disk2 As Decimal = fakrgmanposgrid.SelectedCells.Item(10).Value
            manfakpostb4.Text = FormDataLoader.FormatDecimal(disk2, 5, 2)
            Dim disk3 As Decimal = fakrgmanposgrid.SelectedCells.Item(8).Value
            manfakpostb5.Text = FormDataLoader.FormatDecimal(disk3, 5, 2)
            Dim ppn As Decimal = fakrgmanposgrid.SelectedCells.Item(7).Value
            manfakpostb6.Text = FormDataLoader.FormatDecimal(ppn, 5, 2)
            hrgkar = karton * hrgkar
            hrgkar = hrgkar - ((hrgkar * disk1) / 100)
            hrgkar = hrgkar - ((hrgkar * disk2) / 100)
            hrgkar = hrgkar - ((hrgkar * disk3) / 100)
            Dim totperitem As Decimal = hrgkar * (1 + (ppn / 100))
            totperitem = Math.Round(totperitem, 2)
            manfakpostb7.Text = FormDataLoader.FormatDecimal(totperitem, 6, 2)
            fakrgmanposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(hrgkar, 2), 6, 2)
            fakrgmanposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(totperitem, 2), 6, 2)
            IsActive = True
        End If
    End Sub
    ''' <summary>
    ''' Works backwards from a typed total. It derives the hrgkar that yields that total with the
    ''' row's karton, discounts and ppn, stores it in cell 11, then runs the usual forward pass to
    ''' refresh the boxes and cells 4 and 5.
    ''' </summary>
    Private Sub HandleTotalChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakpostb7.Leave
        If IsActive = True Then
            IsActive = False
            Dim hrgkat As Decimal
            manfakpostb7.Text = FormDataLoader.FormatDecimalTrimmed(manfakpostb7.Text, 7, 2)
            ' The divisors are read before the guard so it can test them; they are read again
            ' after cell 11 changes.
            Dim disk1 As Decimal = fakrgmanposgrid.SelectedCells.Item(9).Value
            Dim disk2 As Decimal = fakrgmanposgrid.SelectedCells.Item(10).Value
            Dim disk3 As Decimal = fakrgmanposgrid.SelectedCells.Item(8).Value
            Dim ppn As Decimal = fakrgmanposgrid.SelectedCells.Item(7).Value
            Dim karton As Decimal = fakrgmanposgrid.SelectedCells.Item(1).Value
            ' A karton of zero, or a discount of exactly 100, would make Decimal.Divide throw
            ' DivideByZeroException, so such a row keeps its current unit price.
            If karton = 0 OrElse ((1 - (disk3 / 100)) * (1 - (disk1 / 100)) * (1 - (disk2 / 100))) = 0 Then
                IsActive = True
                Exit Sub
            End If
            ' CType throws if the normalised text is not a number. Example: total 47.45, karton
            ' 10, ppn 11, disk1 10, disk2 5, disk3 0 gives 4.745 here. That becomes about 4.27477
            ' after removing ppn, and about 4.99975 after dividing by 0.9 × 0.95 × 1 = 0.855.
            Dim hrgkar As Decimal = Decimal.Divide(CType(manfakpostb7.Text, Decimal), karton)
            hrgkat = Decimal.Divide(hrgkar, (1 + (ppn / 100)))
            hrgkat = Decimal.Divide((hrgkat), ((1 - (disk3 / 100)) * (1 - (disk1 / 100)) * (1 - (disk2 / 100))))
            ' The derived price is stored unrounded, as a string in the current culture, so later
            ' passes from cell 11 keep its full precision. In the example the forward pass gives
            ' about 47.4501, which rounds back to the typed 47.45, while cell 4 gets 42.75.
            fakrgmanposgrid.SelectedCells.Item(11).Value = CType(hrgkat, String)
            ' From here the code matches the forward handlers. The total shown afterwards is the
            ' recomputed one, not the text that was typed.
            karton = fakrgmanposgrid.SelectedCells.Item(1).Value
            manfakpostb1.Text = FormDataLoader.FormatDecimalTrimmed(karton, 5, 3)
            hrgkar = fakrgmanposgrid.SelectedCells.Item(11).Value
            manfakpostb2.Text = FormDataLoader.FormatDecimal(hrgkar, 5, 2)
            disk1 = fakrgmanposgrid.SelectedCells.Item(9).Value
            manfakpostb3.Text = FormDataLoader.FormatDecimal(disk1, 5, 2)
            disk2 = fakrgmanposgrid.SelectedCells.Item(10).Value
            manfakpostb4.Text = FormDataLoader.FormatDecimal(disk2, 5, 2)
            disk3 = fakrgmanposgrid.SelectedCells.Item(8).Value
            manfakpostb5.Text = FormDataLoader.FormatDecimal(disk3, 5, 2)
            ppn = fakrgmanposgrid.SelectedCells.Item(7).Value
            manfakpostb6.Text = FormDataLoader.FormatDecimal(ppn, 5, 2)
            hrgkar = karton * hrgkar
            hrgkar = hrgkar - ((hrgkar * disk1) / 100)
            hrgkar = hrgkar - ((hrgkar * disk2) / 100)
            hrgkar = hrgkar - ((hrgkar * disk3) / 100)
            Dim totperitem As Decimal = hrgkar * (1 + (ppn / 100))
            totperitem = Math.Round(totperitem, 2)
            manfakpostb7.Text = FormDataLoader.FormatDecimal(totperitem, 6, 2)
            fakrgmanposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(hrgkar, 2), 6, 2)
            fakrgmanposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(totperitem, 2), 6, 2)
            IsActive = True
        End If
    End Sub
    ''' <summary>
    ''' The text handlers skip the IsActive toggle because they change only their own box and one
    ''' cell. Ampersands are stripped before the text is copied to cell 3.
    ''' </summary>
    Private Sub HandleNoteChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakpostb8.Leave
        If IsActive = True Then
            manfakpostb8.Text = FormDataLoader.RemoveAmpersands(manfakpostb8.Text)
            fakrgmanposgrid.SelectedCells(3).Value = manfakpostb8.Text
        End If
    End Sub
    ''' <summary>
    ''' Works like the note handler, but writes the cleaned text to cell 6.
    ''' </summary>
    Private Sub HandleRemarkChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles manfakpostb9.Leave
        If IsActive = True Then
            manfakpostb9.Text = FormDataLoader.RemoveAmpersands(manfakpostb9.Text)
            fakrgmanposgrid.SelectedCells(6).Value = manfakpostb9.Text
        End If
    End Sub

End Class
