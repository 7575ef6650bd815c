' Tidies the totals shown in a group footer of an ActiveReports section report before that footer
' is laid out. The handler runs on each GroupFooterSection1.Format event, when the footer's total
' fields already hold the values for the group just finished. Eleven fields are handled one after
' another, each on its own, with the same rounding ladder: try 0, 1, 2 and then 3 decimal places,
' and fall back to 4. After all the rounding, any total that equals zero has its displayed text
' replaced by a dash. The zero test must run after rounding, because rounding can itself turn a
' tiny total into zero.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arInvQty
    Inherits GrapeCity.ActiveReports.SectionReport

    ''' <summary>
    ''' The report engine raises Format for every group footer, so these steps run again for each
    ''' group. Each field is read and written only within this call, and no state carries over
    ''' between groups.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(sender As System.Object, e As System.EventArgs) Handles GroupFooterSection1.Format
        ' The ladder keeps the first place count whose rounding leaves the total unchanged. For
        ' example, 12 passes at 0 places. For 12.5, Math.Round(12.5, 0) gives 12, because the
        ' default is round-half-to-even, so it fails; Math.Round(12.5, 1) gives 12.5, which
        ' matches, so 12.5 is written back.
        If Math.Round(SumofTotalOnHand1.Value, 0) = SumofTotalOnHand1.Value Then
            ' In the branches for 0 to 3 places, the number written back equals the original
            ' value. The value is reassigned as the result of Math.Round, but its number does not
            ' change.
            SumofTotalOnHand1.Value = Math.Round(SumofTotalOnHand1.Value, 0)
        Else
            If Math.Round(SumofTotalOnHand1.Value, 1) = SumofTotalOnHand1.Value Then
                SumofTotalOnHand1.Value = Math.Round(SumofTotalOnHand1.Value, 1)
            Else
                If Math.Round(SumofTotalOnHand1.Value, 2) = SumofTotalOnHand1.Value Then
                    SumofTotalOnHand1.Value = Math.Round(SumofTotalOnHand1.Value, 2)
                Else
                    If Math.Round(SumofTotalOnHand1.Value, 3) = SumofTotalOnHand1.Value Then
                        SumofTotalOnHand1.Value = Math.Round(SumofTotalOnHand1.Value, 3)
                    Else
                        ' This is the only branch that can change the number, because no coarser
                        ' rounding was exact. For example, 3.14159 fails at 0 to 3 places and
                        ' becomes 3.1416. A total with more than four decimals is always cut to
                        ' four places here.
                        SumofTotalOnHand1.Value = Math.Round(SumofTotalOnHand1.Value, 4)
                    End If
                End If
            End If
        End If

        ' The same ladder is applied to the on-order figure. It is computed on its own, so a
        ' field's place count does not depend on any other total in the footer.
        If Math.Round(MaxofOnOrder1.Value, 0) = MaxofOnOrder1.Value Then
            MaxofOnOrder1.Value = Math.Round(MaxofOnOrder1.Value, 0)
        Else
            If Math.Round(MaxofOnOrder1.Value, 1) = MaxofOnOrder1.Value Then
                MaxofOnOrder1.Value = Math.Round(MaxofOnOrder1.Value, 1)
            Else
                If Math.Round(MaxofOnOrder1.Value, 2) = MaxofOnOrder1.Value Then
                    MaxofOnOrder1.Value = Math.Round(MaxofOnOrder1.Value, 2)
                Else
                    If Math.Round(MaxofOnOrder1.Value, 3) = MaxofOnOrder1.Value Then
                        MaxofOnOrder1.Value = Math.Round(MaxofOnOrder1.Value, 3)
                    Else
                        MaxofOnOrder1.Value = Math.Round(MaxofOnOrder1.Value, 4)
                    End If
                End If
            End If
        End If

        ' The sales-order total uses the identical 0-to-4-place ladder. A total of 7.250 matches
        ' at 2 places, since rounding to 1 place gives 7.2 under half-to-even.
        If Math.Round(SumofOnSO1.Value, 0) = SumofOnSO1.Value Then
            SumofOnSO1.Value = Math.Round(SumofOnSO1.Value, 0)
        Else
            If Math.Round(SumofOnSO1.Value, 1) = SumofOnSO1.Value Then
                SumofOnSO1.Value = Math.Round(SumofOnSO1.Value, 1)
            Else
                If Math.Round(SumofOnSO1.Value, 2) = SumofOnSO1.Value Then
                    SumofOnSO1.Value = Math.Round(SumofOnSO1.Value, 2)
                Else
                    If Math.Round(SumofOnSO1.Value, 3) = SumofOnSO1.Value Then
                        SumofOnSO1.Value = Math.Round(SumofOnSO1.Value, 3)
                    Else
                        SumofOnSO1.Value = Math.Round(SumofOnSO1.Value, 4)
                    End If
                End If
            End If
        End If

        ' The manufacture total goes through the same ladder. Any change to the limit of four
        ' places has to be made in every block, because each one repeats the logic.
        If Math.Round(SumofManufacture1.Value, 0) = SumofManufacture1.Value Then
            SumofManufacture1.Value = Math.Round(SumofManufacture1.Value, 0)
        Else
            If Math.Round(SumofManufacture1.Value, 1) = SumofManufacture1.Value Then
                SumofManufacture1.Value = Math.Round(SumofManufacture1.Value, 1)
            Else
                If Math.Round(SumofManufacture1.Value, 2) = SumofManufacture1.Value Then
                    SumofManufacture1.Value = Math.Round(SumofManufacture1.Value, 2)
                Else
                    If Math.Round(SumofManufacture1.Value, 3) = SumofManufacture1.Value Then
                        SumofManufacture1.Value = Math.Round(SumofManufacture1.Value, 3)
                    Else
                        SumofManufacture1.Value = Math.Round(SumofManufacture1.Value, 4)
                    End If
                End If
            End If
        End If

        ' The economic order quantity total follows the same rounding. A whole-number total stops
        ' at the first test and is written back unchanged.
        If Math.Round(SumofEconomicOrderQty1.Value, 0) = SumofEconomicOrderQty1.Value Then
            SumofEconomicOrderQty1.Value = Math.Round(SumofEconomicOrderQty1.Value, 0)
        Else
            If Math.Round(SumofEconomicOrderQty1.Value, 1) = SumofEconomicOrderQty1.Value Then
                SumofEconomicOrderQty1.Value = Math.Round(SumofEconomicOrderQty1.Value, 1)
            Else
                If Math.Round(SumofEconomicOrderQty1.Value, 2) = SumofEconomicOrderQty1.Value Then
                    SumofEconomicOrderQty1.Value = Math.Round(SumofEconomicOrderQty1.Value, 2)
                Else
                    If Math.Round(SumofEconomicOrderQty1.Value, 3) = SumofEconomicOrderQty1.Value Then
                        SumofEconomicOrderQty1.Value = Math.Round(SumofEconomicOrderQty1.Value, 3)
                    Else
                        SumofEconomicOrderQty1.Value = Math.Round(SumofEconomicOrderQty1.Value, 4)
                    End If
                End If
            End If
        End If

        ' The minimum order quantity total follows the same rounding steps as the totals above.
        If Math.Round(SumofMinOrderQty1.Value, 0) = SumofMinOrderQty1.Value Then
            SumofMinOrderQty1.Value = Math.Round(SumofMinOrderQty1.Value, 0)
        Else
            If Math.Round(SumofMinOrderQty1.Value, 1) = SumofMinOrderQty1.Value Then
                SumofMinOrderQty1.Value = Math.Round(SumofMinOrderQty1.Value, 1)
            Else
                If Math.Round(SumofMinOrderQty1.Value, 2) = SumofMinOrderQty1.Value Then
                    SumofMinOrderQty1.Value = Math.Round(SumofMinOrderQty1.Value, 2)
                Else
                    If Math.Round(SumofMinOrderQty1.Value, 3) = SumofMinOrderQty1.Value Then
                        SumofMinOrderQty1.Value = Math.Round(SumofMinOrderQty1.Value, 3)
                    Else
                        SumofMinOrderQty1.Value = Math.Round(SumofMinOrderQty1.Value, 4)
                    End If
                End If
            End If
        End If

        ' The minimum-level total goes through the same ladder. A negative value rounds the same
        ' way, for example -0.25 matches at 2 places.
        If Math.Round(SumofMinLevel1.Value, 0) = SumofMinLevel1.Value Then
            SumofMinLevel1.Value = Math.Round(SumofMinLevel1.Value, 0)
        Else
            If Math.Round(SumofMinLevel1.Value, 1) = SumofMinLevel1.Value Then
                SumofMinLevel1.Value = Math.Round(SumofMinLevel1.Value, 1)
            Else
                If Math.Round(SumofMinLevel1.Value, 2) = SumofMinLevel1.Value Then
                    SumofMinLevel1.Value = Math.Round(SumofMinLevel1.Value, 2)
                Else
                    If Math.Round(SumofMinLevel1.Value, 3) = SumofMinLevel1.Value Then
                        SumofMinLevel1.Value = Math.Round(SumofMinLevel1.Value, 3)
                    Else
                        SumofMinLevel1.Value = Math.Round(SumofMinLevel1.Value, 4)
                    End If
                End If
            End If
        End If

        ' The maximum-level total uses the same ladder. The value finally written is what the zero
        ' check further down compares against.
        If Math.Round(SumofMaxLevel1.Value, 0) = SumofMaxLevel1.Value Then
            SumofMaxLevel1.Value = Math.Round(SumofMaxLevel1.Value, 0)
        Else
            If Math.Round(SumofMaxLevel1.Value, 1) = SumofMaxLevel1.Value Then
                SumofMaxLevel1.Value = Math.Round(SumofMaxLevel1.Value, 1)
            Else
                If Math.Round(SumofMaxLevel1.Value, 2) = SumofMaxLevel1.Value Then
                    SumofMaxLevel1.Value = Math.Round(SumofMaxLevel1.Value, 2)
                Else
                    If Math.Round(SumofMaxLevel1.Value, 3) = SumofMaxLevel1.Value Then
                        SumofMaxLevel1.Value = Math.Round(SumofMaxLevel1.Value, 3)
                    Else
                        SumofMaxLevel1.Value = Math.Round(SumofMaxLevel1.Value, 4)
                    End If
                End If
            End If
        End If

        ' The to-order total goes through the same ladder. A value such as 0.00004 fails at 0 to 3
        ' places and becomes 0 at four places, so it later shows as a dash.
        If Math.Round(SumofToOrder1.Value, 0) = SumofToOrder1.Value Then
            SumofToOrder1.Value = Math.Round(SumofToOrder1.Value, 0)
        Else
            If Math.Round(SumofToOrder1.Value, 1) = SumofToOrder1.Value Then
                SumofToOrder1.Value = Math.Round(SumofToOrder1.Value, 1)
            Else
                If Math.Round(SumofToOrder1.Value, 2) = SumofToOrder1.Value Then
                    SumofToOrder1.Value = Math.Round(SumofToOrder1.Value, 2)
                Else
                    If Math.Round(SumofToOrder1.Value, 3) = SumofToOrder1.Value Then
                        SumofToOrder1.Value = Math.Round(SumofToOrder1.Value, 3)
                    Else
                        SumofToOrder1.Value = Math.Round(SumofToOrder1.Value, 4)
                    End If
                End If
            End If
        End If

        ' The transfer-order total is rounded in the same way as the others.
        If Math.Round(sumOfTransferOrder1.Value, 0) = sumOfTransferOrder1.Value Then
            sumOfTransferOrder1.Value = Math.Round(sumOfTransferOrder1.Value, 0)
        Else
            If Math.Round(sumOfTransferOrder1.Value, 1) = sumOfTransferOrder1.Value Then
                sumOfTransferOrder1.Value = Math.Round(sumOfTransferOrder1.Value, 1)
            Else
                If Math.Round(sumOfTransferOrder1.Value, 2) = sumOfTransferOrder1.Value Then
                    sumOfTransferOrder1.Value = Math.Round(sumOfTransferOrder1.Value, 2)
                Else
                    If Math.Round(sumOfTransferOrder1.Value, 3) = sumOfTransferOrder1.Value Then
                        sumOfTransferOrder1.Value = Math.Round(sumOfTransferOrder1.Value, 3)
                    Else
                        sumOfTransferOrder1.Value = Math.Round(sumOfTransferOrder1.Value, 4)
                    End If
                End If
            End If
        End If

        ' The goods-in-transit total is the last to be rounded. All eleven fields must finish
        ' rounding before the dash replacements below run.
        If Math.Round(sumOfGoodsInTransit1.Value, 0) = sumOfGoodsInTransit1.Value Then
            sumOfGoodsInTransit1.Value = Math.Round(sumOfGoodsInTransit1.Value, 0)
        Else
            If Math.Round(sumOfGoodsInTransit1.Value, 1) = sumOfGoodsInTransit1.Value Then
                sumOfGoodsInTransit1.Value = Math.Round(sumOfGoodsInTransit1.Value, 1)
            Else
                If Math.Round(sumOfGoodsInTransit1.Value, 2) = sumOfGoodsInTransit1.Value Then
                    sumOfGoodsInTransit1.Value = Math.Round(sumOfGoodsInTransit1.Value, 2)
                Else
                    If Math.Round(sumOfGoodsInTransit1.Value, 3) = sumOfGoodsInTransit1.Value Then
                        sumOfGoodsInTransit1.Value = Math.Round(sumOfGoodsInTransit1.Value, 3)
                    Else
                        sumOfGoodsInTransit1.Value = Math.Round(sumOfGoodsInTransit1.Value, 4)
                    End If
                End If
            End If
        End If

        'change 0 in textbox to '-'
        If SumofTotalOnHand1.Value = 0 Then
            ' Only the displayed Text becomes a dash, while Value stays numerically zero. A total
            ' that was exactly zero, or that rounded to zero at four places, is shown as "-".
            SumofTotalOnHand1.Text = "-"
        End If
        ' The same zero-to-dash rule is applied to the on-order total. The rounding above has
        ' already been done, so the comparison is made on the rounded value.
        If MaxofOnOrder1.Value = 0 Then
            MaxofOnOrder1.Text = "-"
        End If
        If SumofOnSO1.Value = 0 Then
            ' A sales-order total of zero is displayed as a dash.
            SumofOnSO1.Text = "-"
        End If
        If SumofManufacture1.Value = 0 Then
            ' A manufacture total of zero is displayed as a dash.
            SumofManufacture1.Text = "-"
        End If
        If SumofEconomicOrderQty1.Value = 0 Then
            ' An economic order quantity total of zero is displayed as a dash.
            SumofEconomicOrderQty1.Text = "-"
        End If
        If SumofMinOrderQty1.Value = 0 Then
            ' A minimum order quantity total of zero is displayed as a dash.
            SumofMinOrderQty1.Text = "-"
        End If
        If SumofMinLevel1.Value = 0 Then
            ' A minimum-level total of zero is displayed as a dash.
            SumofMinLevel1.Text = "-"
        End If
        If SumofMaxLevel1.Value = 0 Then
            ' A maximum-level total of zero is displayed as a dash.
            SumofMaxLevel1.Text = "-"
        End If
        If SumofToOrder1.Value = 0 Then
            ' A to-order total of zero is displayed as a dash, including one that became zero
            ' during the four-place rounding.
            SumofToOrder1.Text = "-"
        End If
        If sumOfTransferOrder1.Value = 0 Then
            ' A transfer-order total of zero is displayed as a dash.
            sumOfTransferOrder1.Text = "-"
        End If
        If sumOfGoodsInTransit1.Value = 0 Then
            ' This is the last of the eleven checks. A goods-in-transit total of zero is displayed
            ' as a dash, and a nonzero total keeps the text produced from its rounded value.
            sumOfGoodsInTransit1.Text = "-"
        End If
    End Sub

End Class
End Namespace
