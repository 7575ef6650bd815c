' Sets display formats on a report section each time it formats, giving the build quantity a
' whole-number format and choosing the used quantity's decimal places separately for each record.
Namespace NorreLio.PalladiumEnterprise
Public Class arItemWhereUsed

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Section3_Format_1(sender As Object, e As EventArgs) Handles Section3.Format

        ' Build quantities print as whole numbers with thousands separators, so 1234 shows as
        ' 1,234.
        intQtyToBuild1.OutputFormat = "#,##0"

        ' Uses the fewest decimals, up to three, that show the used quantity unchanged: 4 prints
        ' as 4, 1.25 as 1.25, 0.1234 as 0.123.
        If CStr(Fields("decQtyUsed").Value) = Decimal.Round(Fields("decQtyUsed").Value, 0) Then
            decQtyUsed1.OutputFormat = "#,##0"
        ElseIf CStr(Fields("decQtyUsed").Value) = Decimal.Round(Fields("decQtyUsed").Value, 1) Then
            decQtyUsed1.OutputFormat = "#,##0.0"
        ElseIf CStr(Fields("decQtyUsed").Value) = Decimal.Round(Fields("decQtyUsed").Value, 2) Then
            decQtyUsed1.OutputFormat = "#,##0.00"
        Else
            decQtyUsed1.OutputFormat = "#,##0.000"
        End If

        decQtyUsed1.Value = decQtyUsed1.Value

    End Sub
End Class
End Namespace
