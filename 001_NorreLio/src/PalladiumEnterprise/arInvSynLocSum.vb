Namespace NorreLio.PalladiumEnterprise
Public Class arInvSynLocSum

    Private Sub arInvSynLocSum_ReportStart( _
    ByVal sender As Object, _
    ByVal e As EventArgs) _
    Handles Me.ReportStart

        'Set the number of decimal places for the value fields in the report
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            SumofValue1.OutputFormat = "#,##0.00"
            Value1.OutputFormat = "#,##0.00"

        Else
            ' Any currency setting other than 2, including 3, prints whole numbers.
            SumofValue1.OutputFormat = "#,##0"
            Value1.OutputFormat = "#,##0"

        End If

    End Sub

    ''' <summary>
    ''' Only detail rows are changed here; the grand total keeps the format set at report start.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Tries 0, 1 and 2 decimals in turn and keeps the first rounding that leaves the value
        ' unchanged. Finer values are cut to 3, so 4.1234 shows 4.123 and 7.5 stays 7.5.
        If Math.Round(Me.Fields("Value").Value, 0) = Me.Fields("Value").Value Then
            ' Format section 3 with 0 decimals

            Me.Value1.Value = Math.Round(Me.Fields("Value").Value, 0)

        ElseIf Math.Round(Me.Fields("Value").Value, 1) = Me.Fields("Value").Value Then
            ' Format section 3 with 1 decimal. 

            Me.Value1.Value = Math.Round(Me.Fields("Value").Value, 1)

        ElseIf Math.Round(Me.Fields("Value").Value, 2) = Me.Fields("Value").Value Then
            ' Format section 3 with 2 decimals. 

            Me.Value1.Value = Math.Round(Me.Fields("Value").Value, 2)

        Else
            ' Format section 3 with 3 decimals. 
            Me.Value1.Value = Math.Round(Me.Fields("Value").Value, 3)

        End If
    End Sub
End Class
End Namespace
