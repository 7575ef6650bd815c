' Formats the asset disposals report so currency totals and detail quantities print readably. At
' report start, the currency system setting picks one number format for every currency control. As
' each detail section is formatted, the quantity is trimmed to the fewest decimal places, up to
' three, that keep its value, and zero quantity, purchase price or disposal amount cells print as
' a dash.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arAssetDisposals

    Public Sub New()
        ' Builds the report controls that the ReportStart and Format handlers below assign to.
        MyBase.New()
        InitializeComponent()
    End Sub

    ''***********************************************************************************
    '' History.....: 
    '' I001 03/09/14 Set number of decimal places for Currency on Report output
    ''***********************************************************************************
    Private Sub arAssetDisposals_ReportStart(sender As Object, e As System.EventArgs) Handles Me.ReportStart


        'I001
        '=====
        If mSystemVariables.PL_CurrencyDecimal = 2 Then

            'cell objects for currency
            Me.decPurchasePrice1.OutputFormat = "#,##0.00"
            ' Only a PL_CurrencyDecimal of exactly 2 gets decimals; any other value, such as 0 or
            ' 3, takes the whole-number branch. For example, 1234.56 prints as 1,234.56 here but
            ' 1,235 there.
            Me.decDisposalAmount1.OutputFormat = "#,##0.00"
            Me.decProfit1.OutputFormat = "#,##0.00"
            Me.decAccumulatedDepreciation1.OutputFormat = "#,##0.00"

            'Subtotals
            Me.txtSubTotalPurchasePrice.OutputFormat = "#,##0.00"
            Me.txtSubTotalAccuDepreciation.OutputFormat = "#,##0.00"
            Me.txtSubTotalDisposalAmount.OutputFormat = "#,##0.00"
            Me.txtSubTotalProfitOrLoss.OutputFormat = "#,##0.00"

            'total
            Me.txtGrandTotalPurchasePrice.OutputFormat = "#,##0.00"
            Me.txtGrandTotalDisposalAmount.OutputFormat = "#,##0.00"
            Me.txtGrandTotalProfitOrLoss.OutputFormat = "#,##0.00"
            Me.txtGrandTotalAccDepreciation.OutputFormat = "#,##0.00"

        Else

            'cell objects for currency
            Me.decPurchasePrice1.OutputFormat = "#,##0"
            ' This branch sets the same twelve controls (four detail cells, four subtotals and
            ' four grand totals), so each level keeps one format.
            Me.decDisposalAmount1.OutputFormat = "#,##0"
            Me.decProfit1.OutputFormat = "#,##0"
            Me.decAccumulatedDepreciation1.OutputFormat = "#,##0"

            'Subtotals
            Me.txtSubTotalPurchasePrice.OutputFormat = "#,##0"
            Me.txtSubTotalAccuDepreciation.OutputFormat = "#,##0"
            Me.txtSubTotalDisposalAmount.OutputFormat = "#,##0"
            Me.txtSubTotalProfitOrLoss.OutputFormat = "#,##0"

            'total
            Me.txtGrandTotalPurchasePrice.OutputFormat = "#,##0"
            Me.txtGrandTotalDisposalAmount.OutputFormat = "#,##0"
            Me.txtGrandTotalProfitOrLoss.OutputFormat = "#,##0"
            Me.txtGrandTotalAccDepreciation.OutputFormat = "#,##0"

        End If

    End Sub

    Private Sub Section3_Format(sender As Object, e As System.EventArgs) Handles Section3.Format

        ' Tries 0, 1 and then 2 decimal places, stopping at the first rounding that leaves the
        ' quantity unchanged. For example, 4 stays 4 and 2.50 becomes 2.5, while 1.23456 falls
        ' through to three places as 1.235.
        If Math.Round(Me.Fields("decQuantity").Value, 0) = Me.Fields("decQuantity").Value Then
            Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 0)
        Else
            If Math.Round(Me.Fields("decQuantity").Value, 1) = Me.Fields("decQuantity").Value Then
                Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 1)
            Else
                If Math.Round(Me.Fields("decQuantity").Value, 2) = Me.Fields("decQuantity").Value Then
                    Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 2)
                Else
                    Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 3)
                End If
            End If
        End If

        ' This test runs after the rounding above, so a quantity such as 0.0004, which rounds to 0
        ' at three places, also prints as a dash.
        If Me.decQuantity1.Value = 0 Then
            Me.decQuantity1.Text = "-"
        End If

        ' Profit and accumulated depreciation cells get no dash substitution and still print their
        ' formatted zero.
        If Me.decPurchasePrice1.Value = 0 Then
            Me.decPurchasePrice1.Text = "-"
        End If

        If Me.decDisposalAmount1.Value = 0 Then
            Me.decDisposalAmount1.Text = "-"
        End If

    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format

    End Sub
End Class
End Namespace
