' Sets number formats for an ActiveReports customer sales summary. At report start it picks one
' cost format for all four cost fields. Then each time Section3 is formatted it shows the quantity
' with as few decimals as it needs, from none to three, and sets the hyperlink on the total cost.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Namespace NorreLio.PalladiumEnterprise
Public Class arCustSalesSummary

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub arCustSalesSummary_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart


        ' Only a value of exactly 2 gives two decimal places; every other value shows whole
        ' numbers.
        Select Case DecimalPlaces.Value
            Case 2
                UnitCost1.OutputFormat = "#,##0.00"
                TotalCost1.OutputFormat = "#,##0.00"
                SumofTotalCost1.OutputFormat = "#,##0.00"
                SumofTotalCost2.OutputFormat = "#,##0.00"
            Case Else
                UnitCost1.OutputFormat = "#,##0"
                TotalCost1.OutputFormat = "#,##0"
                SumofTotalCost1.OutputFormat = "#,##0"
                SumofTotalCost2.OutputFormat = "#,##0"
        End Select


    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        NumTrans1.OutputFormat = "#,##0"
        ' The first rounding that leaves Qty unchanged picks its format: 2.5 fails at 0 decimals
        ' but matches at 1, so it shows 2.5.
        If Math.Round(Fields("Qty").Value, 0) = Fields("Qty").Value Then
            BuyQty1.OutputFormat = "#,##0"
            BuyQty1.Value = Math.Round(Fields("Qty").Value, 0)
        Else
            If Math.Round(Fields("Qty").Value, 1) = Fields("Qty").Value Then
                BuyQty1.OutputFormat = "#,##0.0"
                BuyQty1.Value = Math.Round(Fields("Qty").Value, 1)
            Else
                If Math.Round(Fields("Qty").Value, 2) = Fields("Qty").Value Then
                    BuyQty1.OutputFormat = "#,##0.00"
                    BuyQty1.Value = Math.Round(Fields("Qty").Value, 2)
                Else
                    ' Any Qty that needs more than two decimals is rounded to three, so 1.23456
                    ' shows as 1.235.
                    BuyQty1.OutputFormat = "#,##0.000"
                    BuyQty1.Value = Math.Round(Fields("Qty").Value, 3)
                End If
            End If
        End If
        ' Links to the first whitespace-separated word of the customer name, with any leading
        ' whitespace kept so the drill-down matches the stored customer name exactly.
        TotalCost1.HyperLink = System.Text.RegularExpressions.Regex.Match(CStr(Fields("Name").Value), "^\s*\S*").Value
    End Sub


End Class
End Namespace
