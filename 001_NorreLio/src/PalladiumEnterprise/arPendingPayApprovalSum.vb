' Sets the number format of both pending-approval amount fields at report start, showing two
' decimals or whole numbers depending on the DecimalPlaces value.
Imports GrapeCity.ActiveReports
Namespace NorreLio.PalladiumEnterprise
Public Class arPendingPayApprovalSum

    Private Sub arPendingPayApprovalSum_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Any value other than exactly 2, such as 0 or 3, gets the whole-number format.
        If CDbl(DecimalPlaces.Value) = 2 Then
            decPendingApproval1.OutputFormat = "#,##0.00"
            PendingApproval1.OutputFormat = "#,##0.00"
        Else
            decPendingApproval1.OutputFormat = "#,##0"
            PendingApproval1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

    End Sub
End Class
End Namespace
