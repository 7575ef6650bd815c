' Formats an inventory ledger summary report built on ActiveReports. ReportStart runs once before
' any rendering and fixes the money fields to whole numbers or two decimals from one system
' setting. Section3_Format runs each time that section is laid out and picks, per quantity field,
' the fewest decimals (0 to 3) that show the field's value, then turns zero amounts into a dash.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arInvLedgerSum

    Private Sub arInvLedgerSum_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only the value exactly 2 gives cents; any other setting, such as 0 or 3, falls to the
        ' whole-number masks.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            Me.SumofBalance1.OutputFormat = "#,##0.00"
            Me.OpenVal1.OutputFormat = "#,##0.00"
            Me.ValIn1.OutputFormat = "#,##0.00"
            Me.ValOut1.OutputFormat = "#,##0.00"
            Me.Balance1.OutputFormat = "#,##0.00"
            Me.OpenVal1.OutputFormat = "#,##0.00"
        Else
            Me.SumofBalance1.OutputFormat = "#,##0"
            Me.OpenVal1.OutputFormat = "#,##0"
            Me.ValIn1.OutputFormat = "#,##0"
            Me.ValOut1.OutputFormat = "#,##0"
            Me.Balance1.OutputFormat = "#,##0"
            Me.OpenVal1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Tries 0, 1, then 2 places and stops at the first rounding that leaves the value
        ' unchanged, so 2.5 gets "#,##0.0" and shows 2.5, while 12 shows 12. A value that needs
        ' more than two places, such as 1.23456, falls to the last branch and is rounded to 1.235.
        If Math.Round(Me.Fields("OpenQty").Value, 0) = Me.Fields("OpenQty").Value Then
            Me.OpenQty1.OutputFormat = "#,##0"
            Me.OpenQty1.Value = Math.Round(Me.Fields("OpenQty").Value, 0)
        ElseIf Math.Round(Me.Fields("OpenQty").Value, 1) = Me.Fields("OpenQty").Value Then
            Me.OpenQty1.OutputFormat = "#,##0.0"
            Me.OpenQty1.Value = Math.Round(Me.Fields("OpenQty").Value, 1)
        ElseIf Math.Round(Me.Fields("OpenQty").Value, 2) = Me.Fields("OpenQty").Value Then
            Me.OpenQty1.OutputFormat = "#,##0.00"
            Me.OpenQty1.Value = Math.Round(Me.Fields("OpenQty").Value, 2)
        Else
            Me.OpenQty1.OutputFormat = "#,##0.000"
            Me.OpenQty1.Value = Math.Round(Me.Fields("OpenQty").Value, 3)
        End If

        ' QtyIn, QtyOut and OnHand below use the same 0-to-3 place cascade as OpenQty, each
        ' checked on its own, so columns on one row can show different decimals.
        If Math.Round(Me.Fields("QtyIn").Value, 0) = Me.Fields("QtyIn").Value Then
            Me.QtyIn1.OutputFormat = "#,##0"
            Me.QtyIn1.Value = Math.Round(Me.Fields("QtyIn").Value, 0)
        ElseIf Math.Round(Me.Fields("QtyIn").Value, 1) = Me.Fields("QtyIn").Value Then
            Me.QtyIn1.OutputFormat = "#,##0.0"
            Me.QtyIn1.Value = Math.Round(Me.Fields("QtyIn").Value, 1)
        ElseIf Math.Round(Me.Fields("QtyIn").Value, 2) = Me.Fields("QtyIn").Value Then
            Me.QtyIn1.OutputFormat = "#,##0.00"
            Me.QtyIn1.Value = Math.Round(Me.Fields("QtyIn").Value, 2)
        Else
            Me.QtyIn1.OutputFormat = "#,##0.000"
            Me.QtyIn1.Value = Math.Round(Me.Fields("QtyIn").Value, 3)
        End If

        If Math.Round(Me.Fields("QtyOut").Value, 0) = Me.Fields("QtyOut").Value Then
            Me.QtyOut1.OutputFormat = "#,##0"
            Me.QtyOut1.Value = Math.Round(Me.Fields("QtyOut").Value, 0)
        ElseIf Math.Round(Me.Fields("QtyOut").Value, 1) = Me.Fields("QtyOut").Value Then
            Me.QtyOut1.OutputFormat = "#,##0.0"
            Me.QtyOut1.Value = Math.Round(Me.Fields("QtyOut").Value, 1)
        ElseIf Math.Round(Me.Fields("QtyOut").Value, 2) = Me.Fields("QtyOut").Value Then
            Me.QtyOut1.OutputFormat = "#,##0.00"
            Me.QtyOut1.Value = Math.Round(Me.Fields("QtyOut").Value, 2)
        Else
            Me.QtyOut1.OutputFormat = "#,##0.000"
            Me.QtyOut1.Value = Math.Round(Me.Fields("QtyOut").Value, 3)
        End If

        If Math.Round(Me.Fields("OnHand").Value, 0) = Me.Fields("OnHand").Value Then
            Me.OnHand1.OutputFormat = "#,##0"
            Me.OnHand1.Value = Math.Round(Me.Fields("OnHand").Value, 0)
        ElseIf Math.Round(Me.Fields("OnHand").Value, 1) = Me.Fields("OnHand").Value Then
            Me.OnHand1.OutputFormat = "#,##0.0"
            Me.OnHand1.Value = Math.Round(Me.Fields("OnHand").Value, 1)
        ElseIf Math.Round(Me.Fields("OnHand").Value, 2) = Me.Fields("OnHand").Value Then
            Me.OnHand1.OutputFormat = "#,##0.00"
            Me.OnHand1.Value = Math.Round(Me.Fields("OnHand").Value, 2)
        Else
            Me.OnHand1.OutputFormat = "#,##0.000"
            Me.OnHand1.Value = Math.Round(Me.Fields("OnHand").Value, 3)
        End If


        ' Runs after the rounding above, so a quantity such as 0.0004 that rounds to 0 at three
        ' places prints as "-".
        If Me.OpenQty1.Value = 0 Then Me.OpenQty1.Text = "-"
        If Me.QtyIn1.Value = 0 Then Me.QtyIn1.Text = "-"
        If Me.QtyOut1.Value = 0 Then Me.QtyOut1.Text = "-"
        If Me.OnHand1.Value = 0 Then Me.OnHand1.Text = "-"
        ' The money fields are not reassigned in this handler, so these checks use their bound
        ' values; a zero amount shows "-" in place of the mask from ReportStart.
        If Me.OpenVal1.Value = 0 Then Me.OpenVal1.Text = "-"
        If Me.ValIn1.Value = 0 Then Me.ValIn1.Text = "-"
        If Me.ValOut1.Value = 0 Then Me.ValOut1.Text = "-"
        If Me.Balance1.Value = 0 Then Me.Balance1.Text = "-"
    End Sub
End Class
End Namespace
