' Formats a report: at report start it picks grouped number formats for the purchase price,
' insured value and replacement value fields and their subtotals and grand totals. For each detail
' row, it shows the quantity with the fewest decimals, up to three, that keep its value.
Option Explicit On
Option Strict Off
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arAssetPurchases

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arAssetPurchases_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Only a setting of exactly 2 gives two decimals; any other value, such as 0 or 3, shows
        ' whole numbers with thousands separators.
        If PL_CurrencyDecimal = 2 Then
            decPurchasePrice1.OutputFormat = "#,##0.00"
            decInsuredValue1.OutputFormat = "#,##0.00"
            decReplacementValue1.OutputFormat = "#,##0.00"
            txtSubTotalPurchasePrice.OutputFormat = "#,##0.00"
            txtSubTotalInsuredValue.OutputFormat = "#,##0.00"
            txtSubTotalReplacementValue.OutputFormat = "#,##0.00"
            txtGrandTotalPurchasePrice.OutputFormat = "#,##0.00"
            txtGrandTotalInsuredValue.OutputFormat = "#,##0.00"
            txtGrandTotalReplacementValue.OutputFormat = "#,##0.00"

        Else
            decPurchasePrice1.OutputFormat = "#,##0"
            decInsuredValue1.OutputFormat = "#,##0"
            decReplacementValue1.OutputFormat = "#,##0"
            txtSubTotalPurchasePrice.OutputFormat = "#,##0"
            txtSubTotalInsuredValue.OutputFormat = "#,##0"
            txtSubTotalReplacementValue.OutputFormat = "#,##0"
            txtGrandTotalPurchasePrice.OutputFormat = "#,##0"
            txtGrandTotalInsuredValue.OutputFormat = "#,##0"
            txtGrandTotalReplacementValue.OutputFormat = "#,##0"

        End If

    End Sub

    ''' <summary>
    ''' Each check compares the quantity to itself rounded, so the first precision that loses
    ''' nothing wins: 4.0 shows 4, 2.50 shows 2.5, and 1.25 stays 1.25.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        If Math.Round(Fields("decQuantity").Value, 0) = Fields("decQuantity").Value Then
            decQuantity1.Value = Math.Round(Fields("decQuantity").Value, 0)
            Exit Sub
        End If
        If Math.Round(Fields("decQuantity").Value, 1) = Fields("decQuantity").Value Then
            decQuantity1.Value = Math.Round(Fields("decQuantity").Value, 1)
            Exit Sub
        End If
        If Math.Round(Fields("decQuantity").Value, 2) = Fields("decQuantity").Value Then
            decQuantity1.Value = Math.Round(Fields("decQuantity").Value, 2)
            Exit Sub
        End If
        ' Quantities with more than three decimals fall through to here and are rounded to three,
        ' so 1.23456 shows 1.235.
        decQuantity1.Value = Math.Round(Fields("decQuantity").Value, 3)
    End Sub

End Class
End Namespace
