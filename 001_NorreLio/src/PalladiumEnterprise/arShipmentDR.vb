Namespace NorreLio.PalladiumEnterprise
Public Class arShipmentDR

    ''' <summary>
    ''' Section4_Format hands this to ShipmentSummarySR, so it must be assigned before that section
    ''' formats.
    ''' </summary>
    Public srShipment As arShipmentSR

    Private Sub arShipmentDR_ReportStart(sender As Object, e As System.EventArgs) Handles Me.ReportStart
        ' Only a value of exactly 2 gives two-decimal formats. Any other value, such as 0 or 3,
        ' shows whole numbers, so 1.5 displays as 2.
        If CDbl(DecimalPlaces.Value) = 2 Then
            ShippedQty1.OutputFormat = "#,##0.00"
            RemainQty1.OutputFormat = "#,##0.00"
        Else
            ShippedQty1.OutputFormat = "#,##0"
            RemainQty1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub GroupHeaderSection2_Format(sender As Object, e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' Split() with no arguments splits on whitespace, so the link takes only the first token,
        ' e.g. "SH100 A" becomes "SH100".
        DocNumber1.HyperLink = CStr(Me.Fields("strShpDocID").Value).Split()(0)
    End Sub

    Private Sub Section3_Format(sender As Object, e As System.EventArgs) Handles Section3.Format

        ' This uses the fewest decimals, from 0 to 3, that keep the value unchanged. For 2.50,
        ' rounding to 0 gives 3, not 2.5, but rounding to 1 matches, so 2.5 is used. Anything
        ' finer is rounded to three places.
        If Math.Round(Me.Fields("decShpQty").Value, 0) = Me.Fields("decShpQty").Value Then
            ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 0)
        ElseIf Math.Round(Me.Fields("decShpQty").Value, 1) = Me.Fields("decShpQty").Value Then
            ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 1)
        ElseIf Math.Round(Me.Fields("decShpQty").Value, 2) = Me.Fields("decShpQty").Value Then
            ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 2)
        Else
            ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 3)
        End If

        ' The remaining quantity follows the same rule.
        If Math.Round(Me.Fields("decRemainQty").Value, 0) = Me.Fields("decRemainQty").Value Then
            RemainQty1.Value = Math.Round(Me.Fields("decRemainQty").Value, 0)
        ElseIf Math.Round(Me.Fields("decRemainQty").Value, 1) = Me.Fields("decRemainQty").Value Then
            RemainQty1.Value = Math.Round(Me.Fields("decRemainQty").Value, 1)
        ElseIf Math.Round(Me.Fields("decRemainQty").Value, 2) = Me.Fields("decRemainQty").Value Then
            RemainQty1.Value = Math.Round(Me.Fields("decRemainQty").Value, 2)
        Else
            RemainQty1.Value = Math.Round(Me.Fields("decRemainQty").Value, 3)
        End If
    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        ' The subreport is reassigned each time this section formats.
        Me.ShipmentSummarySR.Report = srShipment
    End Sub

End Class
End Namespace
