' Builds a pending purchase-order approvals report, formatting totals, linking each total to its
' document number and keeping running sums. Each GroupHeader1 adds its Total1 into SubTotal and
' GrandTotal, GroupHeaderSection1 resets SubTotal, GroupFooterSection1 shows SubTotal and Section4
' shows GrandTotal.
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Public Class arPendingApprovalsPO
    Dim SubTotal As Decimal = 0
    Dim GrandTotal As Decimal = 0
    Private Sub arPendingPQSummary_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Change the number formatting when certain modules require decimals
        If DecimalPlaces.Value = 2 Then
            Total1.OutputFormat = "#,##0.00"
            SumofTotal1.OutputFormat = "#,##0.00"

        Else
            Total1.OutputFormat = "#,##0"
            SumofTotal1.OutputFormat = "#,##0"
            SumofTotal3.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GroupFooterSection1.Format
        SumofTotal1.Value = SubTotal
    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section4.Format
        SumofTotal3.Value = GrandTotal
    End Sub

    Private Sub GroupHeader1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GroupHeader1.Format
        If IsNumeric(Fields("Total").Value) And Fields("DocNumber").Value <> "" Then
            ' The link is set only when Total is numeric and DocNumber is non-empty; otherwise it
            ' is cleared so an earlier group's link is not kept.
            Total1.HyperLink = Fields("DocNumber").Value
        Else
            Total1.HyperLink = ""
        End If

        ' Non-numeric totals add nothing, so headers with 150 and 250 give a subtotal of 400.
        If IsNumeric(Total1.Value) Then
            SubTotal += Total1.Value
            GrandTotal += Total1.Value
        End If

    End Sub

    Private Sub Section3_BeforePrint(sender As Object, e As EventArgs) Handles Section3.BeforePrint
        ' Pending rows print a blank approved date.
        If Fields("ApprovalStatus").Value = "Pending" Then
            Me.txtApprovedDate1.Value = ""
        End If
    End Sub

    Private Sub GroupFooterSection1_BeforePrint(sender As Object, e As EventArgs) Handles GroupFooterSection1.BeforePrint
        SumofTotal1.Value = SubTotal
    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' Zeroing here limits SubTotal to the current group, while GrandTotal keeps accumulating.
        SubTotal = 0
    End Sub

End Class
End Namespace
