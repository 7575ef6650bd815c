' Formats report totals with two decimals or none according to DecimalPlaces at report start, and
' links decTotal1 to each record's strOrdDocID as Section3 formats.
Namespace NorreLio.PalladiumEnterprise
Public Class arOpenQU

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub arOpenQU_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Any value other than exactly 2 gives whole numbers, so 1234.56 prints as 1,235.
        If DecimalPlaces.Value = 2 Then
            decSubTotal1.OutputFormat = "#,##0.00"
            decVAT1.OutputFormat = "#,##0.00"
            decTotal1.OutputFormat = "#,##0.00"
            Subtotal1.OutputFormat = "#,##0.00"
            Total1.OutputFormat = "#,##0.00"
        Else
            decSubTotal1.OutputFormat = "#,##0"
            decVAT1.OutputFormat = "#,##0"
            decTotal1.OutputFormat = "#,##0"
            Subtotal1.OutputFormat = "#,##0"
            Total1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section3.Format
        ' Clearing the link on null stops an earlier record's link from staying on the reused
        ' control.
        If Fields("strOrdDocID").Value IsNot DBNull.Value Then
            decTotal1.HyperLink = Fields("strOrdDocID").Value
        Else
            decTotal1.HyperLink = Nothing
        End If
    End Sub

End Class
End Namespace
