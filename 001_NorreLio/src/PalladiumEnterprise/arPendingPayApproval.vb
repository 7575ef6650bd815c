' Formats a report of payments pending approval, choosing two-decimal or whole-number amount
' formats at report start, then per Section3 row hiding empty rows, dashing zero amounts and
' linking the original amount to its document ID.
Imports GrapeCity.ActiveReports
Imports System.Drawing.Printing
Imports GrapeCity.ActiveReports.Document.Section



Namespace NorreLio.PalladiumEnterprise
Public Class arPendingPayApproval



    Private Sub arPendingPayApproval_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart


        ' With two decimals 1234.56 prints as "1,234.56"; otherwise the same value prints as
        ' "1,235".
        If DecimalPlaces.Value = 2.0 Then
            Me.decDiscTaken.OutputFormat = "#,##0.00"
            Me.decOrgAmount1.OutputFormat = "#,##0.00"
            Me.decOweAmount1.OutputFormat = "#,##0.00"
            Me.decPendingApproval1.OutputFormat = "#,##0.00"
            Me.PendingApproval1.OutputFormat = "#,##0.00"

        Else
            Me.decDiscTaken.OutputFormat = "#,##0"
            Me.decOrgAmount1.OutputFormat = "#,##0"
            Me.decOweAmount1.OutputFormat = "#,##0"
            Me.decPendingApproval1.OutputFormat = "#,##0"
            Me.PendingApproval1.OutputFormat = "#,##0"


        End If

    End Sub

    Private Sub Section3_Format_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' A row with no document ID and a zero amount is hidden rather than printed blank.
        If Len(Me.Fields("strInvPDocID").Value) = 0 And Me.Fields("decAmount").Value = 0 Then
            Me.Section3.Visible = False
        Else
            Me.Section3.Visible = True
            ' Zero amounts print as a dash instead of a formatted zero.
            If Me.decOrgAmount1.Value = 0 Then
                Me.decOrgAmount1.Text = "-"
            End If
            If Me.decOweAmount1.Value = 0 Then
                Me.decOweAmount1.Text = "-"
            End If
            If Me.decPendingApproval1.Value = 0 Then
                Me.decPendingApproval1.Text = "-"
            End If

            ' The link is set only for rows that still owe a numeric, non-zero amount.
            If (IsNumeric(Me.Fields("decOweAmount").Value) AndAlso Me.Fields("decOweAmount").Value <> 0) Then

                Me.decOrgAmount1.HyperLink = Me.Fields("strInvPDocID").Value
            End If

        End If
    End Sub


End Class
End Namespace
