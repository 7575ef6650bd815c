' Formats a bill-of-materials section report. At ReportStart, the subreport held in srBOMSummary
' is attached to the SummaryOfComponentsSR control, and the cost fields get their display format
' from the DecimalPlaces field. Each time Section3 formats a row, three quantity fields get a
' format with only as many decimals (zero to three) as their value needs.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Data

Namespace NorreLio.PalladiumEnterprise
Public Class arBillOfMaterials

    ''' <summary>
    ''' This is read only at ReportStart, so it must be assigned before the report runs.
    ''' </summary>
    Public srBOMSummary As arBillOfMaterialsSR
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' This tries zero, one and then two places, and the first rounding that leaves the value
        ' unchanged picks the format. For 12.5, rounding to zero places gives 12, which fails.
        ' Rounding to one place gives 12.5, which matches, so "#,##0.0" is used. A value such as
        ' 3.14159 fails all three tests and shows as 3.142.
        If CDec(decEconQty1.Value) = Decimal.Round(CDec(decEconQty1.Value), 0) Then
            decEconQty1.OutputFormat = "#,##0"
        ElseIf CDec(decEconQty1.Value) = Decimal.Round(CDec(decEconQty1.Value), 1) Then
            decEconQty1.OutputFormat = "#,##0.0"
        ElseIf CDec(decEconQty1.Value) = Decimal.Round(CDec(decEconQty1.Value), 2) Then
            decEconQty1.OutputFormat = "#,##0.00"
        Else
            decEconQty1.OutputFormat = "#,##0.000"
        End If
        decEconQty1.Value = decEconQty1.Value

        ' The required quantity goes through the same precision test.
        If CDec(decReqQty1.Value) = Decimal.Round(CDec(decReqQty1.Value), 0) Then
            decReqQty1.OutputFormat = "#,##0"
        ElseIf CDec(decReqQty1.Value) = Decimal.Round(CDec(decReqQty1.Value), 1) Then
            decReqQty1.OutputFormat = "#,##0.0"
        ElseIf CDec(decReqQty1.Value) = Decimal.Round(CDec(decReqQty1.Value), 2) Then
            decReqQty1.OutputFormat = "#,##0.00"
        Else
            decReqQty1.OutputFormat = "#,##0.000"
        End If
        decReqQty1.Value = decReqQty1.Value

        If CDec(txtReqQty.Value) = Decimal.Round(CDec(txtReqQty.Value), 0) Then
            txtReqQty.OutputFormat = "#,##0"
        ElseIf CDec(txtReqQty.Value) = Decimal.Round(CDec(txtReqQty.Value), 1) Then
            txtReqQty.OutputFormat = "#,##0.0"
        ElseIf CDec(txtReqQty.Value) = Decimal.Round(CDec(txtReqQty.Value), 2) Then
            txtReqQty.OutputFormat = "#,##0.00"
        Else
            txtReqQty.OutputFormat = "#,##0.000"
        End If
        txtReqQty.Value = txtReqQty.Value

    End Sub

    Private Sub arBillOfMaterials_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' The subreport is attached here so it is in place before any section formats.
        Me.SummaryOfComponentsSR.Report = Me.srBOMSummary

        ' Only a value of exactly 2 gives two-decimal costs. Any other value, such as 1 or 3,
        ' shows whole numbers.
        If CDbl(Me.DecimalPlaces.Value) = 2 Then
            Me.txtReqQtyMAC.OutputFormat = "#,##0.00"
            Me.txtReqQtyMACST.OutputFormat = "#,##0.00"
            Me.decEconCost1.OutputFormat = "#,##0.00"
            Me.decReqCost1.OutputFormat = "#,##0.00"
            Me.SumOfEconCost.OutputFormat = "#,##0.00"
            Me.SumOfReqCost.OutputFormat = "#,##0.00"
            Me.gtUnitCost.OutputFormat = "#,##0.00"
            Me.gtECost.OutputFormat = "#,##0.00"
            Me.gtRCost.OutputFormat = "#,##0.00"
        Else
            Me.txtReqQtyMAC.OutputFormat = "#,##0"
            Me.txtReqQtyMACST.OutputFormat = "#,##0"
            Me.decEconCost1.OutputFormat = "#,##0"
            Me.decReqCost1.OutputFormat = "#,##0"
            Me.SumOfEconCost.OutputFormat = "#,##0"
            Me.SumOfReqCost.OutputFormat = "#,##0"
            Me.gtUnitCost.OutputFormat = "#,##0"
            Me.gtECost.OutputFormat = "#,##0"
            Me.gtRCost.OutputFormat = "#,##0"
        End If
    End Sub
End Class
End Namespace
