' Fills the quantity columns of one detail row in an ActiveReports section report, turning eleven
' numeric data fields into trimmed display values. Each name in Me.Fields pairs with a text box of
' the same name plus a trailing 1. The field is tested against rounding at growing precision, and
' the chosen result goes into that box's Value. A second pass reads only those box Values, so it
' depends on the first pass having finished, and marks zero results with a dash.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arInvQty
    Inherits GrapeCity.ActiveReports.SectionReport
    ''' <summary>
    ''' Runs for each detail row as it is formatted. Every quantity field is shown with the fewest
    ''' decimals, from zero up to four, that still give back the stored value exactly. Anything
    ''' finer is cut to four decimals, and zeroes are then replaced by a dash. All eleven fields
    ''' follow the same two steps, so a new column needs both its rounding block and its dash check
    ''' below.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Each branch tests whether rounding to that many places leaves the value unchanged, and
        ' the first match wins. For example, 12 matches at zero places. 12.5 fails at zero places
        ' and matches at one. 2.25 matches at two.
        If Math.Round(Me.Fields("TotalOnHand").Value, 0) = Me.Fields("TotalOnHand").Value Then
            ' A whole number such as 40 lands here. Because the test just passed, the rounded
            ' result equals the stored value, so the box receives the number unchanged. A stored 0
            ' also stops here and is dashed later.
            TotalOnHand1.Value = Math.Round(Me.Fields("TotalOnHand").Value, 0)
        ElseIf Math.Round(Me.Fields("TotalOnHand").Value, 1) = Me.Fields("TotalOnHand").Value Then
            ' Reached only when zero places changed the value, so the quantity has a fractional
            ' part. 40.5 stops here.
            TotalOnHand1.Value = Math.Round(Me.Fields("TotalOnHand").Value, 1)
        ElseIf Math.Round(Me.Fields("TotalOnHand").Value, 2) = Me.Fields("TotalOnHand").Value Then
            ' Needs both earlier tests to fail. 40.75 fails at zero and one places and matches at
            ' two.
            TotalOnHand1.Value = Math.Round(Me.Fields("TotalOnHand").Value, 2)
        ElseIf Math.Round(Me.Fields("TotalOnHand").Value, 3) = Me.Fields("TotalOnHand").Value Then
            ' Last exact match tried. 40.125 matches here, while 40.1256 falls through to the
            ' four-place rounding below.
            TotalOnHand1.Value = Math.Round(Me.Fields("TotalOnHand").Value, 3)
        Else
            ' No place count up to three kept the value exact, so it is rounded to four: 3.14159
            ' becomes 3.1416. Math.Round uses its default round-half-to-even here, so a midpoint
            ' goes to the even digit rather than always up.
            TotalOnHand1.Value = Math.Round(Me.Fields("TotalOnHand").Value, 4)
        End If

        ' OnOrder uses the same cascade. The field is read again in every test and assignment, so
        ' all of them see the same stored value for this row.
        If Math.Round(Me.Fields("OnOrder").Value, 0) = Me.Fields("OnOrder").Value Then
            OnOrder1.Value = Math.Round(Me.Fields("OnOrder").Value, 0)
        ElseIf Math.Round(Me.Fields("OnOrder").Value, 1) = Me.Fields("OnOrder").Value Then
            OnOrder1.Value = Math.Round(Me.Fields("OnOrder").Value, 1)
        ElseIf Math.Round(Me.Fields("OnOrder").Value, 2) = Me.Fields("OnOrder").Value Then
            OnOrder1.Value = Math.Round(Me.Fields("OnOrder").Value, 2)
        ElseIf Math.Round(Me.Fields("OnOrder").Value, 3) = Me.Fields("OnOrder").Value Then
            OnOrder1.Value = Math.Round(Me.Fields("OnOrder").Value, 3)
        Else
            ' Five or more significant decimals end here. 7.123456 is shown as 7.1235, and 0.00001
            ' comes out as 0, which the dash pass below then catches.
            OnOrder1.Value = Math.Round(Me.Fields("OnOrder").Value, 4)
        End If

        ' Negative quantities take the same path, since rounding keeps the sign. -3 matches at
        ' zero places and -3.5 at one.
        If Math.Round(Me.Fields("OnSO").Value, 0) = Me.Fields("OnSO").Value Then
            OnSO1.Value = Math.Round(Me.Fields("OnSO").Value, 0)
        ElseIf Math.Round(Me.Fields("OnSO").Value, 1) = Me.Fields("OnSO").Value Then
            OnSO1.Value = Math.Round(Me.Fields("OnSO").Value, 1)
        ElseIf Math.Round(Me.Fields("OnSO").Value, 2) = Me.Fields("OnSO").Value Then
            OnSO1.Value = Math.Round(Me.Fields("OnSO").Value, 2)
        ElseIf Math.Round(Me.Fields("OnSO").Value, 3) = Me.Fields("OnSO").Value Then
            OnSO1.Value = Math.Round(Me.Fields("OnSO").Value, 3)
        Else
            ' Cutting to four places can round up in magnitude. -2.99996 becomes -3, so the box
            ' holds a whole number even though the stored value was not.
            OnSO1.Value = Math.Round(Me.Fields("OnSO").Value, 4)
        End If

        ' Each block sets only its own box, so the order of the blocks does not change any result.
        ' A new field can be placed anywhere in this first pass.
        If Math.Round(Me.Fields("Manufacture").Value, 0) = Me.Fields("Manufacture").Value Then
            Manufacture1.Value = Math.Round(Me.Fields("Manufacture").Value, 0)
        ElseIf Math.Round(Me.Fields("Manufacture").Value, 1) = Me.Fields("Manufacture").Value Then
            Manufacture1.Value = Math.Round(Me.Fields("Manufacture").Value, 1)
        ElseIf Math.Round(Me.Fields("Manufacture").Value, 2) = Me.Fields("Manufacture").Value Then
            Manufacture1.Value = Math.Round(Me.Fields("Manufacture").Value, 2)
        ElseIf Math.Round(Me.Fields("Manufacture").Value, 3) = Me.Fields("Manufacture").Value Then
            Manufacture1.Value = Math.Round(Me.Fields("Manufacture").Value, 3)
        Else
            Manufacture1.Value = Math.Round(Me.Fields("Manufacture").Value, 4)
        End If

        ' For this field, 12.5 fails at zero places and is shown as 12.5 rather than padded to a
        ' fixed width.
        If Math.Round(Me.Fields("EconomicOrderQty").Value, 0) = Me.Fields("EconomicOrderQty").Value Then
            EconomicOrderQty1.Value = Math.Round(Me.Fields("EconomicOrderQty").Value, 0)
        ElseIf Math.Round(Me.Fields("EconomicOrderQty").Value, 1) = Me.Fields("EconomicOrderQty").Value Then
            EconomicOrderQty1.Value = Math.Round(Me.Fields("EconomicOrderQty").Value, 1)
        ElseIf Math.Round(Me.Fields("EconomicOrderQty").Value, 2) = Me.Fields("EconomicOrderQty").Value Then
            EconomicOrderQty1.Value = Math.Round(Me.Fields("EconomicOrderQty").Value, 2)
        ElseIf Math.Round(Me.Fields("EconomicOrderQty").Value, 3) = Me.Fields("EconomicOrderQty").Value Then
            EconomicOrderQty1.Value = Math.Round(Me.Fields("EconomicOrderQty").Value, 3)
        Else
            EconomicOrderQty1.Value = Math.Round(Me.Fields("EconomicOrderQty").Value, 4)
        End If

        ' 100 matches at zero places and 100.05 at two, so rows in one column can show different
        ' numbers of decimals.
        If Math.Round(Me.Fields("MinimumOrderQuantity").Value, 0) = Me.Fields("MinimumOrderQuantity").Value Then
            MinimumOrderQuantity1.Value = Math.Round(Me.Fields("MinimumOrderQuantity").Value, 0)
        ElseIf Math.Round(Me.Fields("MinimumOrderQuantity").Value, 1) = Me.Fields("MinimumOrderQuantity").Value Then
            MinimumOrderQuantity1.Value = Math.Round(Me.Fields("MinimumOrderQuantity").Value, 1)
        ElseIf Math.Round(Me.Fields("MinimumOrderQuantity").Value, 2) = Me.Fields("MinimumOrderQuantity").Value Then
            MinimumOrderQuantity1.Value = Math.Round(Me.Fields("MinimumOrderQuantity").Value, 2)
        ElseIf Math.Round(Me.Fields("MinimumOrderQuantity").Value, 3) = Me.Fields("MinimumOrderQuantity").Value Then
            MinimumOrderQuantity1.Value = Math.Round(Me.Fields("MinimumOrderQuantity").Value, 3)
        Else
            MinimumOrderQuantity1.Value = Math.Round(Me.Fields("MinimumOrderQuantity").Value, 4)
        End If

        ' The same four exact tests and four-place fallback apply here. 0.3333333 fails every test
        ' and is shown as 0.3333.
        If Math.Round(Me.Fields("MinLevel").Value, 0) = Me.Fields("MinLevel").Value Then
            MinLevel1.Value = Math.Round(Me.Fields("MinLevel").Value, 0)
        ElseIf Math.Round(Me.Fields("MinLevel").Value, 1) = Me.Fields("MinLevel").Value Then
            MinLevel1.Value = Math.Round(Me.Fields("MinLevel").Value, 1)
        ElseIf Math.Round(Me.Fields("MinLevel").Value, 2) = Me.Fields("MinLevel").Value Then
            MinLevel1.Value = Math.Round(Me.Fields("MinLevel").Value, 2)
        ElseIf Math.Round(Me.Fields("MinLevel").Value, 3) = Me.Fields("MinLevel").Value Then
            MinLevel1.Value = Math.Round(Me.Fields("MinLevel").Value, 3)
        Else
            MinLevel1.Value = Math.Round(Me.Fields("MinLevel").Value, 4)
        End If

        ' Holding to the same cascade keeps this column consistent with the others. 250.2 stops at
        ' one place.
        If Math.Round(Me.Fields("MaxLevel").Value, 0) = Me.Fields("MaxLevel").Value Then
            MaxLevel1.Value = Math.Round(Me.Fields("MaxLevel").Value, 0)
        ElseIf Math.Round(Me.Fields("MaxLevel").Value, 1) = Me.Fields("MaxLevel").Value Then
            MaxLevel1.Value = Math.Round(Me.Fields("MaxLevel").Value, 1)
        ElseIf Math.Round(Me.Fields("MaxLevel").Value, 2) = Me.Fields("MaxLevel").Value Then
            MaxLevel1.Value = Math.Round(Me.Fields("MaxLevel").Value, 2)
        ElseIf Math.Round(Me.Fields("MaxLevel").Value, 3) = Me.Fields("MaxLevel").Value Then
            MaxLevel1.Value = Math.Round(Me.Fields("MaxLevel").Value, 3)
        Else
            MaxLevel1.Value = Math.Round(Me.Fields("MaxLevel").Value, 4)
        End If

        ' A value such as 9.00001 fails every exact test and is shown as 9, so a nonzero stored
        ' value can still print as a whole number.
        If Math.Round(Me.Fields("ToOrder").Value, 0) = Me.Fields("ToOrder").Value Then
            ToOrder1.Value = Math.Round(Me.Fields("ToOrder").Value, 0)
        ElseIf Math.Round(Me.Fields("ToOrder").Value, 1) = Me.Fields("ToOrder").Value Then
            ToOrder1.Value = Math.Round(Me.Fields("ToOrder").Value, 1)
        ElseIf Math.Round(Me.Fields("ToOrder").Value, 2) = Me.Fields("ToOrder").Value Then
            ToOrder1.Value = Math.Round(Me.Fields("ToOrder").Value, 2)
        ElseIf Math.Round(Me.Fields("ToOrder").Value, 3) = Me.Fields("ToOrder").Value Then
            ToOrder1.Value = Math.Round(Me.Fields("ToOrder").Value, 3)
        Else
            ToOrder1.Value = Math.Round(Me.Fields("ToOrder").Value, 4)
        End If

        ' 1.001 fails at zero, one and two places and matches at three.
        If Math.Round(Me.Fields("TransferOrder").Value, 0) = Me.Fields("TransferOrder").Value Then
            TransferOrder1.Value = Math.Round(Me.Fields("TransferOrder").Value, 0)
        ElseIf Math.Round(Me.Fields("TransferOrder").Value, 1) = Me.Fields("TransferOrder").Value Then
            TransferOrder1.Value = Math.Round(Me.Fields("TransferOrder").Value, 1)
        ElseIf Math.Round(Me.Fields("TransferOrder").Value, 2) = Me.Fields("TransferOrder").Value Then
            TransferOrder1.Value = Math.Round(Me.Fields("TransferOrder").Value, 2)
        ElseIf Math.Round(Me.Fields("TransferOrder").Value, 3) = Me.Fields("TransferOrder").Value Then
            TransferOrder1.Value = Math.Round(Me.Fields("TransferOrder").Value, 3)
        Else
            TransferOrder1.Value = Math.Round(Me.Fields("TransferOrder").Value, 4)
        End If

        ' Last of the eleven rounding blocks. Every box Value must be set before the dash pass
        ' that follows.
        If Math.Round(Me.Fields("GoodsInTransit").Value, 0) = Me.Fields("GoodsInTransit").Value Then
            GoodsInTransit1.Value = Math.Round(Me.Fields("GoodsInTransit").Value, 0)
        ElseIf Math.Round(Me.Fields("GoodsInTransit").Value, 1) = Me.Fields("GoodsInTransit").Value Then
            GoodsInTransit1.Value = Math.Round(Me.Fields("GoodsInTransit").Value, 1)
        ElseIf Math.Round(Me.Fields("GoodsInTransit").Value, 2) = Me.Fields("GoodsInTransit").Value Then
            GoodsInTransit1.Value = Math.Round(Me.Fields("GoodsInTransit").Value, 2)
        ElseIf Math.Round(Me.Fields("GoodsInTransit").Value, 3) = Me.Fields("GoodsInTransit").Value Then
            GoodsInTransit1.Value = Math.Round(Me.Fields("GoodsInTransit").Value, 3)
        Else
            GoodsInTransit1.Value = Math.Round(Me.Fields("GoodsInTransit").Value, 4)
        End If

        ' These tests read the rounded Value, not the raw field. A quantity within 0.00005 of zero
        ' has already become 0 above, so it also prints as a dash. The checks run only after every
        ' Value has been set, and the dash is written to Text alone, leaving Value at 0.
        If TotalOnHand1.Value = 0 Then
            ' Only the text shown changes. Value stays 0, so anything reading the box's Value
            ' still gets a number.
            TotalOnHand1.Text = "-"
        End If

        ' Catches both an OnOrder stored as 0 and one that the four-place rounding reduced to 0.
        If OnOrder1.Value = 0 Then
            OnOrder1.Text = "-"
        End If

        ' A small negative such as -0.00001 also rounds to zero above and gets the dash here.
        If OnSO1.Value = 0 Then
            OnSO1.Text = "-"
        End If

        ' Each check tests one box on its own, so a row can mix dashes and numbers across its
        ' columns.
        If Manufacture1.Value = 0 Then
            Manufacture1.Text = "-"
        End If

        ' The comparison with 0 reads the rounded Value set earlier in this method, not the data
        ' field.
        If EconomicOrderQty1.Value = 0 Then
            EconomicOrderQty1.Text = "-"
        End If

        ' A box whose rounded Value is any nonzero number keeps its text unchanged.
        If MinimumOrderQuantity1.Value = 0 Then
            MinimumOrderQuantity1.Text = "-"
        End If

        ' Zero is the only value that turns into a dash. A negative minimum level still shows as a
        ' number.
        If MinLevel1.Value = 0 Then
            MinLevel1.Text = "-"
        End If

        ' The same zero test applies to every column, so a maximum level of 0 is dashed like the
        ' others.
        If MaxLevel1.Value = 0 Then
            MaxLevel1.Text = "-"
        End If

        ' The check matches the rounding block for this field above. A new column needs both
        ' parts, as the summary notes.
        If ToOrder1.Value = 0 Then
            ToOrder1.Text = "-"
        End If

        ' After rounding, a transfer quantity of 0.00004 holds 0, so it is dashed here.
        If TransferOrder1.Value = 0 Then
            TransferOrder1.Text = "-"
        End If

        ' Last dash check. It runs after all the rounding, and after it the row is fully formatted
        ' for printing.
        If GoodsInTransit1.Value = 0 Then
            GoodsInTransit1.Text = "-"
        End If
    End Sub
End Class
End Namespace
