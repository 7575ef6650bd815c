' Displays eleven inventory quantity columns for each record. Each value is trimmed to at most
' four decimals and shown as "-" when it comes to zero. The constructor builds the controls, and
' the ReportStart handler then gives all eleven text boxes one number format. The Section3 Format
' handler reads each raw field from Fields and writes a rounded value back into the matching
' control. All fields are rounded before any zero test, so the dash rule sees the rounded value
' rather than the raw one.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arInvQtySum

    ''' <summary>
    ''' InitializeComponent creates and loads the text boxes, so it must run here, before the report
    ''' raises ReportStart, whose handler assigns their OutputFormat.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs once when the report starts, which is after InitializeComponent. These formats
    ''' therefore replace the OutputFormat loaded from resources for MaxLevel1, EconomicOrderQty1,
    ''' MinimumOrderQuantity1 and MinLevel1. All eleven quantity columns end up with the same
    ''' "#,##0.####" pattern.
    ''' </summary>
    Private Sub arInvQtySum_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        ' In "#,##0.####" the comma adds group separators and each # after the point is an
        ' optional digit, so 1234.5 prints as 1,234.5 and 7 prints as 7 with no trailing point or
        ' zeros.
        TotalOnHand1.OutputFormat = "#,##0.####"
        OnOrder1.OutputFormat = "#,##0.####"
        OnSO1.OutputFormat = "#,##0.####"
        Manufacture1.OutputFormat = "#,##0.####"
        EconomicOrderQty1.OutputFormat = "#,##0.####"
        MinimumOrderQuantity1.OutputFormat = "#,##0.####"
        MinLevel1.OutputFormat = "#,##0.####"
        MaxLevel1.OutputFormat = "#,##0.####"
        ToOrder1.OutputFormat = "#,##0.####"
        TransferOrder1.OutputFormat = "#,##0.####"
        GoodsInTransit1.OutputFormat = "#,##0.####"

    End Sub

    ''' <summary>
    ''' Runs each time Section3 is formatted and rewrites all eleven controls from the current
    ''' record's fields. Each field goes through the same ladder: it is compared with itself rounded
    ''' to 0, 1, 2 and 3 decimals, and the first exact match is stored; if none match, it is rounded
    ''' to four decimals. Math.Round rounds halves to even by default, which shapes the equality
    ''' tests.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Whole-number test: 12.5 rounds to 12 (half to even), which is not 12.5, so the next
        ' branch runs, where Math.Round(12.5, 1) equals 12.5 and 12.5 is stored. A whole value
        ' such as 40 stops here and is stored as 40.
        If Math.Round(Fields("TotalOnHand").Value) = Fields("TotalOnHand").Value Then
            TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value)
        ElseIf Math.Round(Fields("TotalOnHand").Value, 1) = Fields("TotalOnHand").Value Then
            TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 1)
        ElseIf Math.Round(Fields("TotalOnHand").Value, 2) = Fields("TotalOnHand").Value Then
            TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 2)
        ElseIf Math.Round(Fields("TotalOnHand").Value, 3) = Fields("TotalOnHand").Value Then
            TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 3)
        Else
            ' Reached only when the value has more than three decimals, e.g. 3.14159 fails every
            ' test above and is stored as 3.1416; a tiny value such as 0.00003 becomes 0 here and
            ' later shows as a dash.
            TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 4)
        End If

        ' Same ladder for the OnSO field; each block reads only its own field and writes only its
        ' own control, so the blocks can be reordered without changing the result.
        If Math.Round(Fields("OnSO").Value) = Fields("OnSO").Value Then
            OnSO1.Value = Math.Round(Fields("OnSO").Value)
        ElseIf Math.Round(Fields("OnSO").Value, 1) = Fields("OnSO").Value Then
            OnSO1.Value = Math.Round(Fields("OnSO").Value, 1)
        ElseIf Math.Round(Fields("OnSO").Value, 2) = Fields("OnSO").Value Then
            OnSO1.Value = Math.Round(Fields("OnSO").Value, 2)
        ElseIf Math.Round(Fields("OnSO").Value, 3) = Fields("OnSO").Value Then
            OnSO1.Value = Math.Round(Fields("OnSO").Value, 3)
        Else
            OnSO1.Value = Math.Round(Fields("OnSO").Value, 4)
        End If

        If Math.Round(Fields("OnOrder").Value) = Fields("OnOrder").Value Then
            OnOrder1.Value = Math.Round(Fields("OnOrder").Value)
        ElseIf Math.Round(Fields("OnOrder").Value, 1) = Fields("OnOrder").Value Then
            OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 1)
        ElseIf Math.Round(Fields("OnOrder").Value, 2) = Fields("OnOrder").Value Then
            OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 2)
        ElseIf Math.Round(Fields("OnOrder").Value, 3) = Fields("OnOrder").Value Then
            OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 3)
        Else
            OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 4)
        End If

        If Math.Round(Fields("Manufacture").Value) = Fields("Manufacture").Value Then
            Manufacture1.Value = Math.Round(Fields("Manufacture").Value)
        ElseIf Math.Round(Fields("Manufacture").Value, 1) = Fields("Manufacture").Value Then
            Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 1)
        ElseIf Math.Round(Fields("Manufacture").Value, 2) = Fields("Manufacture").Value Then
            Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 2)
        ElseIf Math.Round(Fields("Manufacture").Value, 3) = Fields("Manufacture").Value Then
            Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 3)
        Else
            Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 4)
        End If

        ' The economic order quantity goes through the same four-decimal ladder, so a value like
        ' 250.125 is stored unchanged by the three-decimal branch.
        If Math.Round(Fields("EconomicOrderQty").Value) = Fields("EconomicOrderQty").Value Then
            EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value)
        ElseIf Math.Round(Fields("EconomicOrderQty").Value, 1) = Fields("EconomicOrderQty").Value Then
            EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 1)
        ElseIf Math.Round(Fields("EconomicOrderQty").Value, 2) = Fields("EconomicOrderQty").Value Then
            EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 2)
        ElseIf Math.Round(Fields("EconomicOrderQty").Value, 3) = Fields("EconomicOrderQty").Value Then
            EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 3)
        Else
            EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 4)
        End If

        If Math.Round(Fields("MinimumOrderQuantity").Value) = Fields("MinimumOrderQuantity").Value Then
            MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value)
        ElseIf Math.Round(Fields("MinimumOrderQuantity").Value, 1) = Fields("MinimumOrderQuantity").Value Then
            MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 1)
        ElseIf Math.Round(Fields("MinimumOrderQuantity").Value, 2) = Fields("MinimumOrderQuantity").Value Then
            MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 2)
        ElseIf Math.Round(Fields("MinimumOrderQuantity").Value, 3) = Fields("MinimumOrderQuantity").Value Then
            MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 3)
        Else
            MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 4)
        End If

        If Math.Round(Fields("MinLevel").Value) = Fields("MinLevel").Value Then
            MinLevel1.Value = Math.Round(Fields("MinLevel").Value)
        ElseIf Math.Round(Fields("MinLevel").Value, 1) = Fields("MinLevel").Value Then
            MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 1)
        ElseIf Math.Round(Fields("MinLevel").Value, 2) = Fields("MinLevel").Value Then
            MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 2)
        ElseIf Math.Round(Fields("MinLevel").Value, 3) = Fields("MinLevel").Value Then
            MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 3)
        Else
            MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 4)
        End If

        If Math.Round(Fields("MaxLevel").Value) = Fields("MaxLevel").Value Then
            MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value)
        ElseIf Math.Round(Fields("MaxLevel").Value, 1) = Fields("MaxLevel").Value Then
            MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 1)
        ElseIf Math.Round(Fields("MaxLevel").Value, 2) = Fields("MaxLevel").Value Then
            MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 2)
        ElseIf Math.Round(Fields("MaxLevel").Value, 3) = Fields("MaxLevel").Value Then
            MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 3)
        Else
            MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 4)
        End If

        ' ToOrder uses the same ladder; a negative quantity is rounded the same way and prints
        ' with a leading minus sign under the shared format.
        If Math.Round(Fields("ToOrder").Value) = Fields("ToOrder").Value Then
            ToOrder1.Value = Math.Round(Fields("ToOrder").Value)
        ElseIf Math.Round(Fields("ToOrder").Value, 1) = Fields("ToOrder").Value Then
            ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 1)
        ElseIf Math.Round(Fields("ToOrder").Value, 2) = Fields("ToOrder").Value Then
            ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 2)
        ElseIf Math.Round(Fields("ToOrder").Value, 3) = Fields("ToOrder").Value Then
            ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 3)
        Else
            ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 4)
        End If

        If Math.Round(Fields("TransferOrder").Value) = Fields("TransferOrder").Value Then
            TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value)
        ElseIf Math.Round(Fields("TransferOrder").Value, 1) = Fields("TransferOrder").Value Then
            TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 1)
        ElseIf Math.Round(Fields("TransferOrder").Value, 2) = Fields("TransferOrder").Value Then
            TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 2)
        ElseIf Math.Round(Fields("TransferOrder").Value, 3) = Fields("TransferOrder").Value Then
            TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 3)
        Else
            TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 4)
        End If

        ' Last of the eleven ladders; after this block every control holds its rounded value,
        ' which the zero checks below depend on.
        If Math.Round(Fields("GoodsInTransit").Value) = Fields("GoodsInTransit").Value Then
            GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value)
        ElseIf Math.Round(Fields("GoodsInTransit").Value, 1) = Fields("GoodsInTransit").Value Then
            GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 1)
        ElseIf Math.Round(Fields("GoodsInTransit").Value, 2) = Fields("GoodsInTransit").Value Then
            GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 2)
        ElseIf Math.Round(Fields("GoodsInTransit").Value, 3) = Fields("GoodsInTransit").Value Then
            GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 3)
        Else
            GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 4)
        End If

        ' Runs after all rounding, so it tests the stored value: a raw 0.00003 that was rounded to
        ' 0 above is caught here. Setting Text after Value puts a dash in place of the formatted
        ' zero.
        If TotalOnHand1.Value = 0 Then
            TotalOnHand1.Text = "-"
        End If

        If OnSO1.Value = 0 Then
            OnSO1.Text = "-"
        End If

        If OnOrder1.Value = 0 Then
            OnOrder1.Text = "-"
        End If

        If Manufacture1.Value = 0 Then
            Manufacture1.Text = "-"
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

        ' Only an exact zero gets the dash; a negative or fractional ToOrder value still prints as
        ' a number.
        If ToOrder1.Value = 0 Then
            ToOrder1.Text = "-"
        End If

        If TransferOrder1.Value = 0 Then
            TransferOrder1.Text = "-"
        End If

        If GoodsInTransit1.Value = 0 Then
            ' The last dash check; every one of the eleven columns follows the same rule, so a row
            ' with no quantities shows a dash in each column.
            GoodsInTransit1.Text = "-"
        End If

    End Sub
End Class
End Namespace
