' Sets number formats and captions for a customer accrual report grouped by item. Amount columns
' get their decimal places once at report start, and each detail row picks its own quantity
' format. The group footer copies the title text that the group header built, so it relies on the
' header being formatted first.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports System.Math
Imports System.IO.Packaging
Imports System.Security.Cryptography

Namespace NorreLio.PalladiumEnterprise
Public Class arCustomerAccrualByItem

    Private Sub arCustomerAccrualByItem_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Any value other than 2, including 3, gives whole-number amounts.
        If DecimalPlaces.Value = 2 Then
            LineAmount1.OutputFormat = "#,##0.00"
            SubTotalAmount1.OutputFormat = "#,##0.00"
            TotalAmount1.OutputFormat = "#,##0.00"
            UnitPrice1.OutputFormat = "#,##0.00"
            txtLineAmount1.OutputFormat = "#,##0.00"
        Else
            LineAmount1.OutputFormat = "#,##0"
            SubTotalAmount1.OutputFormat = "#,##0"
            TotalAmount1.OutputFormat = "#,##0"
            UnitPrice1.OutputFormat = "#,##0"
            txtLineAmount1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        LineAmount1.HyperLink = Fields("DocNumber").Value

        ' Tries 0, then 1, then 2 decimals. For example, 2.5 fails at 0 places but equals
        ' Round(2.5, 1), so it gets "#,##0.0". Values that need more than two places fall through
        ' to three decimals.
        If Fields("Qty").Value = Math.Round(Fields("Qty").Value, 0) Then
            Qty1.OutputFormat = "#,##0"
        Else
            If Fields("Qty").Value = Math.Round(Fields("Qty").Value, 1) Then
                Qty1.OutputFormat = "#,##0.0"
            Else
                If Fields("Qty").Value = Math.Round(Fields("Qty").Value, 2) Then
                    Qty1.OutputFormat = "#,##0.00"
                Else
                    Qty1.OutputFormat = "#,##0.000"
                End If
            End If
        End If
        Qty1.Value = Qty1.Value
    End Sub

    Private Sub GroupHeader1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeader1.Format

        ' Joins the item number and description with a single space, and the footer reuses this
        ' text in its label.
        Me.GroupNameInvNumber1.Text = Fields("InvNumber").Value + " " + Fields("InvDescription").Value

    End Sub

    Private Sub GroupFooter1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooter1.Format
        Me.Text11.Text = "Total: " + Me.GroupNameInvNumber1.Text
    End Sub
End Class
End Namespace
