' Formats the report's quantity, cost, amount and total fields as numbers when the report starts,
' then shows a dash instead of any of those values that is zero.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arOpenReq

    Private Sub arOpenReq_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' Applied once before any section is formatted, so every row and total later printed uses
        ' the .NET "N" format, with group separators and the culture's default decimals.
        SumofValueTotal1.OutputFormat = "N"
        txtUnitCost.OutputFormat = "N"
        txtAmount.OutputFormat = "N"
        txtGrpTotalAmount.OutputFormat = "N"
        txtIssueQty.OutputFormat = "N"
        txtReqQty.OutputFormat = "N"

    End Sub

    Private Sub Section3_DetailSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3_DetailSection1.Format

        ' Runs for each detail row, and each field is checked on its own; zero shows "-", while a
        ' nonzero value keeps its "N" text.
        If txtReqQty.Value = 0 Then
            txtReqQty.Text = "-"
        End If

        If txtIssueQty.Value = 0 Then
            txtIssueQty.Text = "-"
        End If

        If txtUnitCost.Value = 0 Then
            txtUnitCost.Text = "-"
        End If

        If txtAmount.Value = 0 Then
            txtAmount.Text = "-"
        End If

    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
    End Sub

    Private Sub Section4_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section4.Format
        ' Applies the same zero-to-dash rule to the total field printed in this section.
        If SumofValueTotal1.Value = 0 Then
            SumofValueTotal1.Text = "-"
        End If
    End Sub
End Class
End Namespace
