' Sets number formats on this report's fields. At report start, the DecimalPlaces value picks two
' or zero decimals for the value-range fields. Each time Section3 is formatted, the row's intType
' shows or hides the discount-range boxes. The same event also gives each discount bound between
' zero and three decimals, based on how much rounding leaves it unchanged.
Namespace NorreLio.PalladiumEnterprise
Public Class arMatrixTypeTracking

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' A positive intType hides both discount bounds; zero or a negative value shows them.
        If Me.Fields.Item("intType").Value > 0 Then
            Me.decDiscValueFrom1.Visible = False
            Me.decDiscValueTo1.Visible = False
        Else
            Me.decDiscValueFrom1.Visible = True
            Me.decDiscValueTo1.Visible = True
        End If

        'change the decimal places based on what it used on each field
        Dim strOriginal As String = Me.Fields.Item("decDiscValueFrom").Value
        ' The tests go from zero to two places, and the first rounding that leaves the value equal
        ' wins. For example, 12.5 fails the whole-number test but equals its one-place rounding,
        ' so it gets #,##0.0. A value needing more than two places falls through to three.
        If strOriginal = Decimal.Round(Me.Fields.Item("decDiscValueFrom").Value, 0) Then
            Me.decDiscValueFrom1.OutputFormat = "#,##0"
        ElseIf CDbl(CStr(Me.Fields.Item("decDiscValueFrom").Value)) = Convert.ToDouble(Decimal.Round(CType(Me.Fields.Item("decDiscValueFrom").Value, Decimal), 1)) Then
            Me.decDiscValueFrom1.OutputFormat = "#,##0.0"
        ElseIf CDbl(CStr(Me.Fields.Item("decDiscValueFrom").Value)) = Convert.ToDouble(Decimal.Round(CType(Me.Fields.Item("decDiscValueFrom").Value, Decimal), 2)) Then
            Me.decDiscValueFrom1.OutputFormat = "#,##0.00"
        Else
            Me.decDiscValueFrom1.OutputFormat = "#,##0.000"
        End If

        'change the decimal places based on what it used on each field
        Dim strOriginal2 As String = Me.Fields.Item("decDiscValueTo").Value
        ' The upper bound gets the same cascade on its own, so the two bounds can show different
        ' decimals.
        If strOriginal2 = Decimal.Round(Me.Fields.Item("decDiscValueTo").Value, 0) Then
            Me.decDiscValueTo1.OutputFormat = "#,##0"
        ElseIf CDbl(CStr(Me.Fields.Item("decDiscValueTo").Value)) = Convert.ToDouble(Decimal.Round(CType(Me.Fields.Item("decDiscValueTo").Value, Decimal), 1)) Then
            Me.decDiscValueTo1.OutputFormat = "#,##0.0"
        ElseIf CDbl(CStr(Me.Fields.Item("decDiscValueTo").Value)) = Convert.ToDouble(Decimal.Round(CType(Me.Fields.Item("decDiscValueTo").Value, Decimal), 2)) Then
            Me.decDiscValueTo1.OutputFormat = "#,##0.00"
        Else
            Me.decDiscValueTo1.OutputFormat = "#,##0.000"
        End If
    End Sub

    Private Sub arMatrixTypeTracking_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        'when decimal places = 2 then change the value decimals to 2 on the report
        If DecimalPlaces.Value = 2 Then
            Me.decValueFrom1.OutputFormat = "#,##0.00"
            Me.decValueTo1.OutputFormat = "#,##0.00"
        Else
            Me.decValueFrom1.OutputFormat = "#,##0"
            Me.decValueTo1.OutputFormat = "#,##0"
        End If
    End Sub


End Class
End Namespace
