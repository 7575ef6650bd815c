' Formats eleven stock quantity columns for display. When the report starts, each output control
' gets a thousands-separated pattern with optional decimals. Each time Section3 is formatted,
' every field value is rounded to the fewest decimals, from zero up to a cap, that still equal it,
' and the result is placed in its control. Nine quantities are capped at three decimals; the
' transfer-order and goods-in-transit quantities are capped at four, matching the number of
' optional decimal places in their patterns. After all values are set, any control whose value is
' zero shows a dash instead.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvQtyMRPSum

    ''' <summary>
    ''' Runs once at report start, before any section is formatted, so these patterns hold for every
    ''' row. Each "#" after the point is an optional digit, so no trailing zeros appear: 1234.5
    ''' displays as "1,234.5" and 7 as "7".
    ''' </summary>
    Private Sub arInvQtyMRPSum_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart

        TotalOnHand1.OutputFormat = "#,##0.###"
        OnOrder1.OutputFormat = "#,##0.###"
        OnSO1.OutputFormat = "#,##0.###"
        OnManuf1.OutputFormat = "#,##0.###"
        EconomicOrderQty1.OutputFormat = "#,##0.###"
        MinimumOrderQuantity1.OutputFormat = "#,##0.###"
        MinLevel1.OutputFormat = "#,##0.###"
        MaxLevel1.OutputFormat = "#,##0.###"
        ToOrder1.OutputFormat = "#,##0.###"
        ' These two patterns allow four optional decimals, matching the four-decimal cap used for
        ' the same controls in Section3_Format; the other nine stop at three.
        TransferOrder1.OutputFormat = "#,##0.####"
        GoodsInTransit1.OutputFormat = "#,##0.####"

    End Sub

    ''' <summary>
    ''' Fires each time Section3 is laid out and reads the current record through Fields. Each block
    ''' tries rounding at 0, 1 and 2 decimals in turn and keeps the first result that equals the raw
    ''' value. A value that already fits is copied unchanged; only a value with more digits than the
    ''' cap is actually rounded. Fields(...).Value is Object, so each Math.Round call and comparison
    ''' is resolved at run time and expects a numeric value.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Example: 12 matches at 0 decimals and is stored as 12. For 2.5, rounding at 0 decimals
        ' gives 2, because Math.Round without a mode sends midpoints to the even digit. That fails
        ' the comparison, so the next tier matches at 1 decimal and stores 2.5.
        If Math.Round(Fields("TotalOnHand").Value, 0) = Fields("TotalOnHand").Value Then
            TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 0)
        Else
            If Math.Round(Fields("TotalOnHand").Value, 1) = Fields("TotalOnHand").Value Then
                TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 1)
            Else
                If Math.Round(Fields("TotalOnHand").Value, 2) = Fields("TotalOnHand").Value Then
                    TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 2)
                Else
                    ' Reached only when no rounding up to two decimals reproduces the value, so
                    ' the value is cut to three: 1.23456 becomes 1.235, and 0.0004 becomes 0,
                    ' which later shows as a dash.
                    TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("OnOrder").Value, 0) = Fields("OnOrder").Value Then
            OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 0)
        Else
            If Math.Round(Fields("OnOrder").Value, 1) = Fields("OnOrder").Value Then
                OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 1)
            Else
                If Math.Round(Fields("OnOrder").Value, 2) = Fields("OnOrder").Value Then
                    OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 2)
                Else
                    OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("OnSO").Value, 0) = Fields("OnSO").Value Then
            OnSO1.Value = Math.Round(Fields("OnSO").Value, 0)
        Else
            If Math.Round(Fields("OnSO").Value, 1) = Fields("OnSO").Value Then
                OnSO1.Value = Math.Round(Fields("OnSO").Value, 1)
            Else
                If Math.Round(Fields("OnSO").Value, 2) = Fields("OnSO").Value Then
                    OnSO1.Value = Math.Round(Fields("OnSO").Value, 2)
                Else
                    OnSO1.Value = Math.Round(Fields("OnSO").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("OnManuf").Value, 0) = Fields("OnManuf").Value Then
            OnManuf1.Value = Math.Round(Fields("OnManuf").Value, 0)
        Else
            If Math.Round(Fields("OnManuf").Value, 1) = Fields("OnManuf").Value Then
                OnManuf1.Value = Math.Round(Fields("OnManuf").Value, 1)
            Else
                If Math.Round(Fields("OnManuf").Value, 2) = Fields("OnManuf").Value Then
                    OnManuf1.Value = Math.Round(Fields("OnManuf").Value, 2)
                Else
                    OnManuf1.Value = Math.Round(Fields("OnManuf").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("EconomicOrderQty").Value, 0) = Fields("EconomicOrderQty").Value Then
            EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 0)
        Else
            If Math.Round(Fields("EconomicOrderQty").Value, 1) = Fields("EconomicOrderQty").Value Then
                EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 1)
            Else
                If Math.Round(Fields("EconomicOrderQty").Value, 2) = Fields("EconomicOrderQty").Value Then
                    EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 2)
                Else
                    EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("MinimumOrderQuantity").Value, 0) = Fields("MinimumOrderQuantity").Value Then
            MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 0)
        Else
            If Math.Round(Fields("MinimumOrderQuantity").Value, 1) = Fields("MinimumOrderQuantity").Value Then
                MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 1)
            Else
                If Math.Round(Fields("MinimumOrderQuantity").Value, 2) = Fields("MinimumOrderQuantity").Value Then
                    MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 2)
                Else
                    MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("MinLevel").Value, 0) = Fields("MinLevel").Value Then
            MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 0)
        Else
            If Math.Round(Fields("MinLevel").Value, 1) = Fields("MinLevel").Value Then
                MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 1)
            Else
                If Math.Round(Fields("MinLevel").Value, 2) = Fields("MinLevel").Value Then
                    MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 2)
                Else
                    MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("MaxLevel").Value, 0) = Fields("MaxLevel").Value Then
            MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 0)
        Else
            If Math.Round(Fields("MaxLevel").Value, 1) = Fields("MaxLevel").Value Then
                MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 1)
            Else
                If Math.Round(Fields("MaxLevel").Value, 2) = Fields("MaxLevel").Value Then
                    MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 2)
                Else
                    MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 3)
                End If
            End If
        End If

        If Math.Round(Fields("ToOrder").Value, 0) = Fields("ToOrder").Value Then
            ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 0)
        Else
            If Math.Round(Fields("ToOrder").Value, 1) = Fields("ToOrder").Value Then
                ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 1)
            Else
                If Math.Round(Fields("ToOrder").Value, 2) = Fields("ToOrder").Value Then
                    ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 2)
                Else
                    ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 3)
                End If
            End If
        End If

        ' Same cascade as the blocks above, with one extra tier, so transfer-order quantities keep
        ' up to four decimals.
        If Math.Round(Fields("TransferOrder").Value, 0) = Fields("TransferOrder").Value Then
            TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 0)
        Else
            If Math.Round(Fields("TransferOrder").Value, 1) = Fields("TransferOrder").Value Then
                TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 1)
            Else
                If Math.Round(Fields("TransferOrder").Value, 2) = Fields("TransferOrder").Value Then
                    TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 2)
                Else
                    If Math.Round(Fields("TransferOrder").Value, 3) = Fields("TransferOrder").Value Then
                        TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 3)
                    Else
                        ' Last tier: 0.123456 fails at 0 to 3 decimals and is stored as 0.1235.
                        TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 4)
                    End If
                End If
            End If
        End If

        ' Goods in transit uses the same four-decimal cascade as transfer orders.
        If Math.Round(Fields("GoodsInTransit").Value, 0) = Fields("GoodsInTransit").Value Then
            GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 0)
        Else
            If Math.Round(Fields("GoodsInTransit").Value, 1) = Fields("GoodsInTransit").Value Then
                GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 1)
            Else
                If Math.Round(Fields("GoodsInTransit").Value, 2) = Fields("GoodsInTransit").Value Then
                    GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 2)
                Else
                    If Math.Round(Fields("GoodsInTransit").Value, 3) = Fields("GoodsInTransit").Value Then
                        GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 3)
                    Else
                        GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 4)
                    End If
                End If
            End If
        End If

        ' Runs after all rounding, so the check sees the rounded value. A raw quantity that is not
        ' zero but rounds to zero at its cap, such as 0.0004 here, also gets a dash. The dash is
        ' written after the control's value has been set.
        If TotalOnHand1.Value = 0 Then
            TotalOnHand1.Text = "-"
        End If

        If OnOrder1.Value = 0 Then
            OnOrder1.Text = "-"
        End If

        If OnSO1.Value = 0 Then
            OnSO1.Text = "-"
        End If

        If OnManuf1.Value = 0 Then
            OnManuf1.Text = "-"
        End If

        If EconomicOrderQty1.Value = 0 Then
            EconomicOrderQty1.Text = "-"
        End If

        If MinimumOrderQuantity1.Value = 0 Then
            MinimumOrderQuantity1.Text = "-"
        End If

        If MinLevel1.Value = 0 Then
            MinLevel1.Text = "-"
        End If

        If MaxLevel1.Value = 0 Then
            MaxLevel1.Text = "-"
        End If

        If ToOrder1.Value = 0 Then
            ToOrder1.Text = "-"
        End If

        ' With the four-decimal cap, 0.00004 rounds to 0 and shows a dash, while 0.0004 stays
        ' visible as 0.0004.
        If TransferOrder1.Value = 0 Then
            TransferOrder1.Text = "-"
        End If

        If GoodsInTransit1.Value = 0 Then
            GoodsInTransit1.Text = "-"
        End If

    End Sub


End Class
End Namespace
