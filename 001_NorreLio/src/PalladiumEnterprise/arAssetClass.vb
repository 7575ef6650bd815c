' Fills an asset-class report, choosing amount formats from the currency decimal setting at start
' and then, for each Section3 row, keeping running cost and depreciation totals per strAssetCode
' to derive opening and closing figures. The totals live in class fields shared across Format
' calls, so rows must arrive grouped by asset code. A change of code restarts both totals from
' that row.
Namespace NorreLio.PalladiumEnterprise
Public Class arAssetClass
    ''' <summary>
    ''' Running sums of decCost and decDepreciation for the current asset code, declared without a
    ''' type.
    ''' </summary>
    Dim rCost = 0
    Dim rDec = 0
    Dim slastgrp = ""

    Private Sub arAssetClass_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        ' Any decimal setting other than 2 falls to whole-number formats.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            Me.CostOpening1.OutputFormat = "#,##0.00"
            Me.CostClosing1.OutputFormat = "#,##0.00"
            Me.decDepreciableValue1.OutputFormat = "#,##0.00"
            Me.DepreciationOpening1.OutputFormat = "#,##0.00"
            Me.DepreciationClosing1.OutputFormat = "#,##0.00"
        Else
            Me.CostOpening1.OutputFormat = "#,##0"
            Me.CostClosing1.OutputFormat = "#,##0"
            Me.decDepreciableValue1.OutputFormat = "#,##0"
            Me.DepreciationOpening1.OutputFormat = "#,##0"
            Me.DepreciationClosing1.OutputFormat = "#,##0"
        End If


    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' All three branches add the row and record its code; only a changed code first zeroes the
        ' totals.
        If slastgrp = "" Then
            rCost = rCost + Me.Fields("decCost").Value
            rDec = rDec + Me.Fields("decDepreciation").Value
            slastgrp = Me.Fields("strAssetCode").Value
        Else
            If slastgrp = Me.Fields("strAssetCode").Value Then
                rCost = rCost + Me.Fields("decCost").Value
                rDec = rDec + Me.Fields("decDepreciation").Value
                slastgrp = Me.Fields("strAssetCode").Value
            Else
                rCost = 0
                rDec = 0
                rCost = rCost + Me.Fields("decCost").Value
                rDec = rDec + Me.Fields("decDepreciation").Value
                slastgrp = Me.Fields("strAssetCode").Value
            End If
        End If

        ' With decCost 100 and rCost 300, closing shows 300 and opening 200.
        CostClosing1.Value = rCost
        CostOpening1.Value = rCost - Me.Fields("decCost").Value

        ' With decDepreciableValue 1000, rDec 300 and decDepreciation 100, closing is 700 and
        ' opening 800.
        DepreciationClosing1.Value = (Me.Fields("decDepreciableValue").Value) - rDec
        DepreciationOpening1.Value = Me.Fields("decDepreciation").Value + ((Me.Fields("decDepreciableValue").Value) - rDec)

        ' Zero amounts display as "-" instead of a number.
        If CostClosing1.Value = 0 Then
            CostClosing1.Text = "-"
        End If

        If CostOpening1.Value = 0 Then
            CostOpening1.Text = "-"
        End If

        If DepreciationClosing1.Value = 0 Then
            DepreciationClosing1.Text = "-"
        End If

        If DepreciationOpening1.Value = 0 Then
            DepreciationOpening1.Text = "-"
        End If

        If decDepreciableValue1.Value = 0 Then
            decDepreciableValue1.Text = "-"
        End If

        If Text27.Value = 0 Then
            Text27.Text = "-"
        End If

    End Sub
End Class
End Namespace
