' Event handlers for an ActiveReports inventory ledger report that control how numbers are
' displayed. The ReportStart handler sets the money formats once, based on the system
' currency-decimal setting, before any section is formatted. After that, each detail row's Format
' event picks the precision for that row's quantities and replaces zero values with a dash. The
' two footer handlers apply the same zero-to-dash rule to the summed values.
Imports GrapeCity.ActiveReports
Namespace NorreLio.PalladiumEnterprise
Public Class arInvLedgerLoc
    Private Sub arInvLedgerLoc_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only a setting of exactly 2 gives two decimal places; any other value, such as 0 or 3,
        ' formats the money fields as whole numbers.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            Me.SumofValue1.OutputFormat = "#,##0.00"
            Me.SumofValue2.OutputFormat = "#,##0.00"

            Me.Value1.OutputFormat = "#,##0.00"
            Me.Balance1.OutputFormat = "#,##0.00"
            Me.UnitCost1.OutputFormat = "#,##0.00"
            Me.TotalSelling1.OutputFormat = "#,##0.00"
        Else
            Me.SumofValue1.OutputFormat = "#,##0"
            Me.SumofValue2.OutputFormat = "#,##0"

            Me.Value1.OutputFormat = "#,##0"
            Me.Balance1.OutputFormat = "#,##0"
            Me.UnitCost1.OutputFormat = "#,##0"
            Me.TotalSelling1.OutputFormat = "#,##0"
        End If
    End Sub


    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' Rounds to 0, then 1, then 2 places and uses the first precision that reproduces the
        ' value exactly; if none does, the value is rounded to 3 places. For example, 2.5 does not
        ' match at 0 places (Math.Round gives 2) but does match at 1, so it is shown as "2.5". A
        ' value of 1.23456 falls through to 3 places and is shown as "1.235".
        If Math.Round(Me.Fields("Quantity").Value, 0) = Me.Fields("Quantity").Value Then
            Me.Quantity1.OutputFormat = "#,##0"
            Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 0)
        ElseIf Math.Round(Me.Fields("Quantity").Value, 1) = Me.Fields("Quantity").Value Then
            Me.Quantity1.OutputFormat = "#,##0.0"
            Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 1)
        ElseIf Math.Round(Me.Fields("Quantity").Value, 2) = Me.Fields("Quantity").Value Then
            Me.Quantity1.OutputFormat = "#,##0.00"
            Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 2)
        Else
            Me.Quantity1.OutputFormat = "#,##0.000"
            Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 3)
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

        If Math.Round(Me.Fields("Journal").Value, 0) = Me.Fields("Journal").Value Then
            Me.Journal1.OutputFormat = "#,##0"
            Me.Journal1.Value = Math.Round(Me.Fields("Journal").Value, 0)
        ElseIf Math.Round(Me.Fields("Journal").Value, 1) = Me.Fields("Journal").Value Then
            Me.Journal1.OutputFormat = "#,##0.0"
            Me.Journal1.Value = Math.Round(Me.Fields("Journal").Value, 1)
        ElseIf Math.Round(Me.Fields("Journal").Value, 2) = Me.Fields("Journal").Value Then
            Me.Journal1.OutputFormat = "#,##0.00"
            Me.Journal1.Value = Math.Round(Me.Fields("Journal").Value, 2)
        Else
            Me.Journal1.OutputFormat = "#,##0.000"
            Me.Journal1.Value = Math.Round(Me.Fields("Journal").Value, 3)
        End If

        ' These checks run after the rounding above, so they test the rounded value; for example,
        ' 0.0004 rounds to 0 and is shown as "-".
        If Me.Quantity1.Value = 0 Then
            Me.Quantity1.Text = "-"
        End If

        If Me.OnHand1.Value = 0 Then
            Me.OnHand1.Text = "-"
        End If

        If Me.Value1.Value = 0 Then
            Me.Value1.Text = "-"
        End If

        If Me.Balance1.Value = 0 Then
            Me.Balance1.Text = "-"
        End If

        If Me.Journal1.Value = 0 Then
            Me.Journal1.Text = "-"
        End If

        ' The value can be DBNull, so it is checked for null before being compared with zero; a
        ' null value is also shown as a dash.
        If Not IsDBNull(Me.TotalSelling1.Value) Then
            If Me.TotalSelling1.Value = 0 Then
                Me.TotalSelling1.Text = "-"
            End If
        Else
            Me.TotalSelling1.Text = "-"
        End If
        ' If every other numeric column on the row is zero, the selling total is shown as a blank
        ' instead of a dash. Value1 and Balance1 are compared unrounded here.
        If Me.Quantity1.Value = 0 And Me.OnHand1.Value = 0 And Me.Value1.Value = 0 And Me.Balance1.Value = 0 And Me.Journal1.Value = 0 Then
            Me.TotalSelling1.Text = " "
        End If
    End Sub

    ''' <summary>
    ''' Group footer totals follow the same rule as detail rows: a zero total is shown as "-".
    ''' </summary>
    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        If Me.SumofQuantity1.Value = 0 Then
            Me.SumofQuantity1.Text = "-"
        End If

        If Me.SumofValue1.Value = 0 Then
            Me.SumofValue1.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Uses the same zero-to-dash rule for the SumofValue2 total, whose number format was set in
    ''' ReportStart.
    ''' </summary>
    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        If Me.SumofValue2.Value = 0 Then
            Me.SumofValue2.Text = "-"
        End If
    End Sub
End Class
End Namespace
