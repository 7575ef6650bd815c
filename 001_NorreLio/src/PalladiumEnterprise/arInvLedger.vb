' Formats an inventory ledger report as it prints. At report start, the currency setting fixes the
' number of decimals for all money fields and value totals. Then, for each detail row, quantity
' and on-hand get the fewest decimals, up to three, that show them exactly. Every zero figure is
' shown as a dash. The footer handlers apply the same dash rule to their totals.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvLedger

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub arInvLedger_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' A currency setting of 2 gives two decimals, and any other value gives whole numbers.
        ' This runs once, before any section formats, so the detail and total handlers keep these
        ' formats.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            Me.SumofValue1.OutputFormat = "#,##0.00"
            Me.SumofValue2.OutputFormat = "#,##0.00"

            Me.Value1.OutputFormat = "#,##0.00"
            Me.Balance1.OutputFormat = "#,##0.00"
            Me.UnitCost1.OutputFormat = "#,##0.00"
            Me.SellingPrice1.OutputFormat = "#,##0.00"

        Else
            Me.SumofValue1.OutputFormat = "#,##0"
            Me.SumofValue2.OutputFormat = "#,##0"

            Me.Value1.OutputFormat = "#,##0"
            Me.Balance1.OutputFormat = "#,##0"

            Me.UnitCost1.OutputFormat = "#,##0"
            Me.SellingPrice1.OutputFormat = "#,##0"

        End If


    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' The rounding steps from 0 up to 3 decimals, and the first one that leaves the value
        ' unchanged sets the format. For example, 2.5 rounds to 2 at zero places, which does not
        ' match, but stays 2.5 at one place, so it gets "#,##0.0". A value such as 1.2346 fails
        ' every check and is rounded to 1.235.
        If Math.Round(Me.Fields("Quantity").Value, 0) = Me.Fields("Quantity").Value Then
            Me.Quantity1.OutputFormat = "#,##0"
            Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 0)
        Else
            If Math.Round(Me.Fields("Quantity").Value, 1) = Me.Fields("Quantity").Value Then

                Me.Quantity1.OutputFormat = "#,##0.0"
                Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 1)

            Else
                If Math.Round(Me.Fields("Quantity").Value, 2) = Me.Fields("Quantity").Value Then

                    Me.Quantity1.OutputFormat = "#,##0.00"
                    Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 2)


                Else
                    Me.Quantity1.OutputFormat = "#,##0.000"
                    Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 3)

                End If

            End If
        End If

        If Math.Round(Me.Fields("OnHand").Value, 0) = Me.Fields("OnHand").Value Then
            Me.OnHand1.OutputFormat = "#,##0"
            Me.OnHand1.Value = Math.Round(Me.Fields("OnHand").Value, 0)
        Else
            If Math.Round(Me.Fields("OnHand").Value, 1) = Me.Fields("OnHand").Value Then

                Me.OnHand1.OutputFormat = "#,##0.0"
                Me.OnHand1.Value = Math.Round(Me.Fields("OnHand").Value, 1)

            Else
                If Math.Round(Me.Fields("OnHand").Value, 2) = Me.Fields("OnHand").Value Then

                    Me.OnHand1.OutputFormat = "#,##0.00"
                    Me.OnHand1.Value = Math.Round(Me.Fields("OnHand").Value, 2)


                Else
                    Me.OnHand1.OutputFormat = "#,##0.000"
                    Me.OnHand1.Value = Math.Round(Me.Fields("OnHand").Value, 3)

                End If

            End If
        End If


        ' These checks use the values after rounding, so a quantity of 0.0004 becomes 0 and prints
        ' as a dash.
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

        ' A null price is tested first, so the zero comparison runs only on a real value. Both
        ' null and zero print as a dash.
        If IsDBNull(Me.SellingPrice1.Value) = True Then
            Me.SellingPrice1.Text = "-"
        Else
            If Me.SellingPrice1.Value = 0 Then
                Me.SellingPrice1.Text = "-"

            End If
        End If

    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        ' Group totals get the same dash rule as the detail rows.
        If Me.SumofQuantity1.Value = 0 Then
            Me.SumofQuantity1.Text = "-"

        End If

        If Me.SumofValue1.Value = 0 Then
            Me.SumofValue1.Text = "-"
        End If

    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format
        ' The second value total, whose format was set at report start, also shows a dash when it
        ' is zero.
        If Me.SumofValue2.Value = 0 Then
            Me.SumofValue2.Text = "-"

        End If

    End Sub
End Class
End Namespace
