' Keeps the selected row of the abposgrid order-position grid and its edit boxes in step. On each
' numeric box's Leave, the typed value is normalised and written into one selected cell. All six
' inputs are then read back from the cells to refresh the boxes and recompute the row's net (cell
' 4) and gross (cell 5). Leaving abpostb7 works the other way, deriving the unit price in cell 12
' from a typed gross. The shared IsReady flag is cleared during every such rewrite, so the
' TextChanged handlers only show auftragspeichernbutton for edits made while it is True.
Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when abpostb2 loses focus and stores it as the unit price in cell 12. Example: cell 1 =
    ''' 2, cell 12 = 50, cell 10 = 10, cell 11 = 5, cell 9 = 2 and cell 8 = 19 give net 83.79 and
    ''' gross 99.71.
    ''' </summary>
    Private Sub RecalculateFromUnitPrice(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb2.Leave
        If IsReady = True Then
            ' Clearing the flag first means the Text assignments below do not let the TextChanged
            ' handlers reveal the save button, and a nested Leave handler does nothing.
            IsReady = False
            ' The box is normalised before it is copied, so the cell holds the same formatted text
            ' the box shows.
            abpostb2.Text = FormDataLoader.FormatDecimalTrimmed(abpostb2.Text, 6, 2)
            abposgrid.SelectedCells(12).Value = abpostb2.Text
            ' Every input is re-read from the grid, not the boxes, so each box is rewritten from
            ' the stored cell value and all six stay consistent.
            Dim mz As Decimal = abposgrid.SelectedCells(1).Value
            abpostb1.Text = FormDataLoader.FormatDecimalTrimmed(mz, 5, 3)
            Dim gb As Decimal = abposgrid.SelectedCells(12).Value
            abpostb2.Text = FormDataLoader.FormatDecimal(gb, 5, 2)
            Dim gn As Decimal = abposgrid.SelectedCells(10).Value
            abpostb3.Text = FormDataLoader.FormatDecimal(gn, 5, 2)
            Dim rb As Decimal = abposgrid.SelectedCells(11).Value
            abpostb4.Text = FormDataLoader.FormatDecimal(rb, 5, 2)
            Dim sk As Decimal = abposgrid.SelectedCells(9).Value
            abpostb5.Text = FormDataLoader.FormatDecimal(sk, 5, 2)
            Dim mw As Decimal = abposgrid.SelectedCells(8).Value
            abpostb6.Text = FormDataLoader.FormatDecimal(mw, 5, 2)
            Dim rbetrag As Decimal
            ' Starts from quantity times unit price; with the example values, 2 × 50 = 100.
            rbetrag = mz * gb
            ' The three reductions are applied one after another, each on the already reduced
            ' amount: 100 − 10% = 90, − 5% = 85.5, − 2% = 83.79.
            rbetrag = rbetrag - (rbetrag * gn / 100)
            rbetrag = rbetrag - (rbetrag * rb / 100)
            rbetrag = rbetrag - (rbetrag * sk / 100)

            ' Cell 8 is added on top as a percentage after all reductions: 83.79 × 1.19 = 99.7101.
            Dim gesamt As Decimal = (rbetrag * (1 + (mw / 100)))

            ' The gross is rounded from the unrounded net. Cell 5 can therefore differ by a cent
            ' from the rounded net in cell 4 times the factor.
            gesamt = Math.Round(gesamt, 2)
            abpostb7.Text = FormDataLoader.FormatDecimal(gesamt, 6, 2)
            abposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(rbetrag, 2), 6, 2)
            abposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(gesamt, 2), 6, 2)
            ' Restored on the only exit path, so later typing can again show the save button.
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Handles abpostb3, despite the name; the other ShowSaveButton handlers likewise each take the
    ''' next box. Programmatic rewrites happen with IsReady False, so only user edits make the
    ''' button visible.
    ''' </summary>
    Private Sub ShowSaveButtonAfterUnitPrice(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb3.TextChanged
        If IsReady = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Runs when abpostb3 loses focus and stores it in cell 10, the first of the chained
    ''' reductions. The recalculation that follows is the same as for the unit price.
    ''' </summary>
    Private Sub RecalculateFromDiscount1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb3.Leave
        If IsReady = True Then
            IsReady = False
            abpostb3.Text = FormDataLoader.FormatDecimalTrimmed(abpostb3.Text, 3, 2)
            abposgrid.SelectedCells(10).Value = abpostb3.Text
            Dim mz As Decimal = abposgrid.SelectedCells(1).Value
            abpostb1.Text = FormDataLoader.FormatDecimalTrimmed(mz, 5, 3)
            Dim gb As Decimal = abposgrid.SelectedCells(12).Value
            abpostb2.Text = FormDataLoader.FormatDecimal(gb, 5, 2)
            Dim gn As Decimal = abposgrid.SelectedCells(10).Value
            abpostb3.Text = FormDataLoader.FormatDecimal(gn, 5, 2)
            Dim rb As Decimal = abposgrid.SelectedCells(11).Value
            abpostb4.Text = FormDataLoader.FormatDecimal(rb, 5, 2)
            Dim sk As Decimal = abposgrid.SelectedCells(9).Value
            abpostb5.Text = FormDataLoader.FormatDecimal(sk, 5, 2)
            Dim mw As Decimal = abposgrid.SelectedCells(8).Value
            abpostb6.Text = FormDataLoader.FormatDecimal(mw, 5, 2)
            Dim rbetrag As Decimal
            rbetrag = mz * gb
            rbetrag = rbetrag - (rbetrag * gn / 100)
            rbetrag = rbetrag - (rbetrag * rb / 100)
            rbetrag = rbetrag - (rbetrag * sk / 100)
            Dim gesamt As Decimal = (rbetrag * (1 + mw / 100))
            gesamt = Math.Round(gesamt, 2)
            abpostb7.Text = FormDataLoader.FormatDecimal(gesamt, 6, 2)
            abposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(rbetrag, 2), 6, 2)
            abposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(gesamt, 2), 6, 2)
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Handles abpostb4 and shows the save button only while IsReady is True.
    ''' </summary>
    Private Sub ShowSaveButtonAfterDiscount1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb4.TextChanged
        If IsReady = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Runs when abpostb4 loses focus and stores it in cell 11, the second chained reduction.
    ''' </summary>
    Private Sub RecalculateFromDiscount2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb4.Leave
        If IsReady = True Then
            IsReady = False
            abpostb4.Text = FormDataLoader.FormatDecimalTrimmed(abpostb4.Text, 3, 2)
            abposgrid.SelectedCells(11).Value = abpostb4.Text
            Dim mz As Decimal = abposgrid.SelectedCells(1).Value
            abpostb1.Text = FormDataLoader.FormatDecimalTrimmed(mz, 5, 3)
            Dim gb As Decimal = abposgrid.SelectedCells(12).Value
            abpostb2.Text = FormDataLoader.FormatDecimal(gb, 5, 2)
            Dim gn As Decimal = abposgrid.SelectedCells(10).Value
            abpostb3.Text = FormDataLoader.FormatDecimal(gn, 5, 2)
            Dim rb As Decimal = abposgrid.SelectedCells(11).Value
            abpostb4.Text = FormDataLoader.FormatDecimal(rb, 5, 2)
            Dim sk As Decimal = abposgrid.SelectedCells(9).Value
            abpostb5.Text = FormDataLoader.FormatDecimal(sk, 5, 2)
            Dim mw As Decimal = abposgrid.SelectedCells(8).Value
            abpostb6.Text = FormDataLoader.FormatDecimal(mw, 5, 2)
            Dim rbetrag As Decimal
            rbetrag = mz * gb
            rbetrag = rbetrag - (rbetrag * gn / 100)
            rbetrag = rbetrag - (rbetrag * rb / 100)
            rbetrag = rbetrag - (rbetrag * sk / 100)
            Dim gesamt As Decimal = (rbetrag * (1 + mw / 100))
            gesamt = Math.Round(gesamt, 2)
            abpostb7.Text = FormDataLoader.FormatDecimal(gesamt, 6, 2)
            abposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(rbetrag, 2), 6, 2)
            abposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(gesamt, 2), 6, 2)
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Handles abpostb5 and shows the save button only while IsReady is True.
    ''' </summary>
    Private Sub ShowSaveButtonAfterDiscount2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb5.TextChanged
        If IsReady = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Runs when abpostb5 loses focus and stores it in cell 9, the third chained reduction.
    ''' </summary>
    Private Sub RecalculateFromDiscount3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb5.Leave
        If IsReady = True Then
            IsReady = False
            abpostb5.Text = FormDataLoader.FormatDecimalTrimmed(abpostb5.Text, 3, 2)
            abposgrid.SelectedCells(9).Value = abpostb5.Text
            Dim mz As Decimal = abposgrid.SelectedCells(1).Value
            abpostb1.Text = FormDataLoader.FormatDecimalTrimmed(mz, 5, 3)
            Dim gb As Decimal = abposgrid.SelectedCells(12).Value
            abpostb2.Text = FormDataLoader.FormatDecimal(gb, 5, 2)
            Dim gn As Decimal = abposgrid.SelectedCells(10).Value
            abpostb3.Text = FormDataLoader.FormatDecimal(gn, 5, 2)
            Dim rb As Decimal = abposgrid.SelectedCells(11).Value
            abpostb4.Text = FormDataLoader.FormatDecimal(rb, 5, 2)
            Dim sk As Decimal = abposgrid.SelectedCells(9).Value
            abpostb5.Text = FormDataLoader.FormatDecimal(sk, 5, 2)
            Dim mw As Decimal = abposgrid.SelectedCells(8).Value
            abpostb6.Text = FormDataLoader.FormatDecimal(mw, 5, 2)
            Dim rbetrag As Decimal
            rbetrag = mz * gb
            rbetrag = rbetrag - (rbetrag * gn / 100)
            rbetrag = rbetrag - (rbetrag * rb / 100)
            rbetrag = rbetrag - (rbetrag * sk / 100)
            Dim gesamt As Decimal = (rbetrag * (1 + mw / 100))
            gesamt = Math.Round(gesamt, 2)
            abpostb7.Text = FormDataLoader.FormatDecimal(gesamt, 6, 2)
            abposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(rbetrag, 2), 6, 2)
            abposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(gesamt, 2), 6, 2)
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Handles abpostb6 and shows the save button only while IsReady is True.
    ''' </summary>
    Private Sub ShowSaveButtonAfterDiscount3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb6.TextChanged
        If IsReady = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Runs when abpostb6 loses focus and stores it in cell 8. That value scales the reduced net
    ''' upward to give the gross, rather than reducing it.
    ''' </summary>
    Private Sub RecalculateFromSurcharge(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb6.Leave
        If IsReady = True Then
            IsReady = False
            abpostb6.Text = FormDataLoader.FormatDecimalTrimmed(abpostb6.Text, 3, 2)
            abposgrid.SelectedCells(8).Value = abpostb6.Text
            Dim mz As Decimal = abposgrid.SelectedCells(1).Value
            abpostb1.Text = FormDataLoader.FormatDecimalTrimmed(mz, 5, 3) 'menge
            Dim gb As Decimal = abposgrid.SelectedCells(12).Value
            abpostb2.Text = FormDataLoader.FormatDecimal(gb, 5, 2)
            Dim gn As Decimal = abposgrid.SelectedCells(10).Value
            abpostb3.Text = FormDataLoader.FormatDecimal(gn, 5, 2)
            Dim rb As Decimal = abposgrid.SelectedCells(11).Value
            abpostb4.Text = FormDataLoader.FormatDecimal(rb, 5, 2)
            Dim sk As Decimal = abposgrid.SelectedCells(9).Value
            abpostb5.Text = FormDataLoader.FormatDecimal(sk, 5, 2)
            Dim mw As Decimal = abposgrid.SelectedCells(8).Value
            abpostb6.Text = FormDataLoader.FormatDecimal(mw, 5, 2)
            Dim rbetrag As Decimal
            rbetrag = mz * gb
            rbetrag = rbetrag - (rbetrag * gn / 100)
            rbetrag = rbetrag - (rbetrag * rb / 100)
            rbetrag = rbetrag - (rbetrag * sk / 100)
            Dim gesamt As Decimal = (rbetrag * (1 + mw / 100))
            gesamt = Math.Round(gesamt, 2)
            abpostb7.Text = FormDataLoader.FormatDecimal(gesamt, 6, 2)
            abposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(rbetrag, 2), 6, 2)
            abposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(gesamt, 2), 6, 2)
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Handles abpostb7 and shows the save button only while IsReady is True.
    ''' </summary>
    Private Sub ShowSaveButtonAfterSurcharge(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb7.TextChanged
        If IsReady = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Runs when abpostb7 loses focus and treats the typed gross as a target. It derives the unit
    ''' price in cell 12 that produces that gross, then runs the normal forward calculation.
    ''' </summary>
    Private Sub RecalculateFromTotal(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abpostb7.Leave
        If IsReady = True Then
            IsReady = False
            ' The typed total itself is never written to the grid; cell 5 is filled later by the
            ' forward pass.
            abpostb7.Text = FormDataLoader.FormatDecimalTrimmed(abpostb7.Text, 7, 2)

            ' These four factors and the quantity are needed before the unit price exists, so they
            ' are read ahead of the recalculation block.
            Dim gn As Decimal = abposgrid.SelectedCells(10).Value
            Dim rb As Decimal = abposgrid.SelectedCells(11).Value
            Dim sk As Decimal = abposgrid.SelectedCells(9).Value
            Dim mw As Decimal = abposgrid.SelectedCells(8).Value
            Dim menge As Decimal = abposgrid.SelectedCells(1).Value
            ' A quantity of 0, or a discount of exactly 100, gives no unit price, so the typed
            ' total is not applied.
            If menge = 0 OrElse (1 - sk / 100) * (1 - gn / 100) * (1 - rb / 100) = 0 Then
                IsReady = True
                Exit Sub
            End If
            ' Undoes the steps in reverse: divide by quantity, remove the cell 8 factor, then
            ' remove the reductions. Example: 99.71 / 2 / 1.19 / (0.98 × 0.9 × 0.95) ≈ 49.99995.
            Dim rbetrag As Decimal = CDec(abpostb7.Text) / menge
            rbetrag = rbetrag / (1 + mw / 100)
            ' Dividing by the product of the three factors reverses the chained discounts, because
            ' the order of the multiplications does not matter.
            rbetrag = rbetrag / ((1 - sk / 100) * (1 - gn / 100) * (1 - rb / 100))
            ' The derived price is stored unrounded as text, so the forward pass multiplies back
            ' to the typed gross. In the example, 49.99995 returns 99.71 after rounding.
            abposgrid.SelectedCells(12).Value = CStr(rbetrag)



            ' From here on the code matches the other recalculation handlers, refreshing every box
            ' from the grid. The unit price is read back from the string just written to cell 12.
            Dim mz As Decimal = abposgrid.SelectedCells(1).Value
            abpostb1.Text = FormDataLoader.FormatDecimalTrimmed(mz, 5, 3)
            Dim gb As Decimal = abposgrid.SelectedCells(12).Value
            abpostb2.Text = FormDataLoader.FormatDecimal(gb, 5, 2)
            gn = abposgrid.SelectedCells(10).Value
            abpostb3.Text = FormDataLoader.FormatDecimal(gn, 5, 2)
            rb = abposgrid.SelectedCells(11).Value
            abpostb4.Text = FormDataLoader.FormatDecimal(rb, 5, 2)
            sk = abposgrid.SelectedCells(9).Value
            abpostb5.Text = FormDataLoader.FormatDecimal(sk, 5, 2)
            mw = abposgrid.SelectedCells(8).Value
            abpostb6.Text = FormDataLoader.FormatDecimal(mw, 5, 2)
            rbetrag = mz * gb
            rbetrag = rbetrag - (rbetrag * gn / 100)
            rbetrag = rbetrag - (rbetrag * rb / 100)
            rbetrag = rbetrag - (rbetrag * sk / 100)
            Dim gesamt As Decimal = (rbetrag * (1 + mw / 100))
            gesamt = Math.Round(gesamt, 2)
            ' abpostb7 is overwritten with the recomputed, formatted gross, which may differ
            ' slightly from what was typed.
            abpostb7.Text = FormDataLoader.FormatDecimal(gesamt, 6, 2)
            abposgrid.SelectedCells(4).Value = FormDataLoader.FormatDecimal(Math.Round(rbetrag, 2), 6, 2)
            abposgrid.SelectedCells(5).Value = FormDataLoader.FormatDecimal(Math.Round(gesamt, 2), 6, 2)
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Handles the position name box and shows the save button only while IsReady is True.
    ''' </summary>
    Private Sub ShowSaveButtonAfterTotalEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abposnametb.TextChanged
        If IsReady = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Handles the position description box and shows the save button only while IsReady is True.
    ''' </summary>
    Private Sub ShowSaveButtonAfterCalcEdit(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abposbeschreibungtb.TextChanged
        If IsReady = True Then
            auftragspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the position name into cell 3 when the box loses focus. The cleaned text is also
    ''' written back into the box, so box and cell match.
    ''' </summary>
    Private Sub ApplyPositionName(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abposnametb.Leave
        If IsReady = True Then
            IsReady = False
            ' Because IsReady is False here, this rewrite does not trigger the save-button
            ' handler.
            abposnametb.Text = FormDataLoader.RemoveAmpersands(abposnametb.Text)
            abposgrid.SelectedCells(3).Value = abposnametb.Text
            IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the position description into cell 7 in the same way, after passing it through
    ''' RemoveAmpersands.
    ''' </summary>
    Private Sub ApplyPositionDescription(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles abposbeschreibungtb.Leave
        If IsReady = True Then
            IsReady = False
            abposbeschreibungtb.Text = FormDataLoader.RemoveAmpersands(abposbeschreibungtb.Text)
            abposgrid.SelectedCells(7).Value = abposbeschreibungtb.Text
            IsReady = True
        End If
    End Sub
End Class
