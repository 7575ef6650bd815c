' Formats each detail row of a production schedule summary report as it is rendered. The variance
' column's number format is set once at report start, then applied to every row. For each row,
' completion fields show only when the row is completed and variance is shown without its sign.
' Quantities get the fewest decimals, up to three, that show them exactly, and zeros print as a
' dash.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvProductionScheduleSum

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format


        ' Completed date and manufactured quantity controls are hidden for rows not marked
        ' completed, though their values are still formatted below.
        If Fields("blnCompleted").Value = True Then

            dteCompletedDate1.Visible = True
            dteCompletedDate2.Visible = True
            intManQty1.Visible = True

        Else

            dteCompletedDate1.Visible = False
            dteCompletedDate2.Visible = False
            intManQty1.Visible = False

        End If

        ' The sign is dropped, so -15 and 15 both show as 15.
        If Fields("intVariance").Value < 0 Then

            Variance1.Value = Fields("intVariance").Value * -1

        Else

            Variance1.Value = Fields("intVariance").Value

        End If

        ' Tries 0, then 1, then 2 decimals and keeps the first rounding that equals the raw value,
        ' otherwise rounds to 3; for 12.5, rounding to 0 gives 12, then rounding to 1 matches, so
        ' "#,##0.0".
        If Math.Round(Fields("intReqQty").Value, 0) = Fields("intReqQty").Value Then

            intReqQty1.OutputFormat = "#,##0"
            intReqQty1.Value = Math.Round(Fields("intReqQty").Value, 0)

        Else

            If Math.Round(Fields("intReqQty").Value, 1) = Fields("intReqQty").Value Then

                intReqQty1.OutputFormat = "#,##0.0"
                intReqQty1.Value = Math.Round(Fields("intReqQty").Value, 1)

            Else

                If Math.Round(Fields("intReqQty").Value, 2) = Fields("intReqQty").Value Then

                    intReqQty1.OutputFormat = "#,##0.00"
                    intReqQty1.Value = Math.Round(Fields("intReqQty").Value, 2)

                Else
                    intReqQty1.OutputFormat = "#,##0.000"
                    intReqQty1.Value = Math.Round(Fields("intReqQty").Value, 3)
                End If

            End If

        End If

        ' Same decimal choice as the required quantity.
        If Math.Round(Fields("intManQty").Value, 0) = Fields("intManQty").Value Then

            intManQty1.OutputFormat = "#,##0"
            intManQty1.Value = Math.Round(Fields("intManQty").Value, 0)

        Else

            If Math.Round(Fields("intManQty").Value, 1) = Fields("intManQty").Value Then

                intManQty1.OutputFormat = "#,##0.0"
                intManQty1.Value = Math.Round(Fields("intManQty").Value, 1)

            Else

                If Math.Round(Fields("intManQty").Value, 2) = Fields("intManQty").Value Then

                    intManQty1.OutputFormat = "#,##0.00"
                    intManQty1.Value = Math.Round(Fields("intManQty").Value, 2)

                Else
                    intManQty1.OutputFormat = "#,##0.000"
                    intManQty1.Value = Math.Round(Fields("intManQty").Value, 3)
                End If

            End If

        End If

        ' Must run after the values are set so the dash replaces a zero.
        If intReqQty1.Value = 0 Then
            intReqQty1.Text = "-"
        End If
        If intManQty1.Value = 0 Then
            intManQty1.Text = "-"
        End If
        If Variance1.Value = 0 Then
            Variance1.Text = "-"
        End If


    End Sub

    ''' <summary>
    ''' Runs before any row; a PL_CurrencyDecimal of 2 gives two decimals, any other value none.
    ''' </summary>
    Private Sub arInvProductionScheduleSum_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        If PL_CurrencyDecimal = 2 Then
            Variance1.OutputFormat = "#,##0.00"
        Else
            Variance1.OutputFormat = "#,##0"
        End If

    End Sub

End Class
End Namespace
