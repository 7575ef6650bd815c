' Formats an ActiveReports stock-count section report as it renders. At report start, the money
' columns get two decimals or none, depending on the system currency-decimal setting. Each detail
' row then picks a separate number of decimals for its on-hand, available and variance quantities,
' and shows a dash for zero values. The group header builds its caption from the row's source and
' comment fields, and Section4 shows a dash for a zero grand total.
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports GrapeCity.ActiveReports.Export

Namespace NorreLio.PalladiumEnterprise
Public Class arStockCount

    ''' <summary>
    ''' Runs once, before any section is formatted, so these formats apply to every detail row and
    ''' to the sum. Any PL_CurrencyDecimal other than 2, including 3, gets the whole-number format.
    ''' </summary>
    Private Sub arStockCount_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart


        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            Me.SumofValueTotal1.OutputFormat = "#,##0.00"
            Me.ValueEa1.OutputFormat = "#,##0.00"
            Me.ValueTotal1.OutputFormat = "#,##0.00"
        Else
            Me.SumofValueTotal1.OutputFormat = "#,##0"
            Me.ValueEa1.OutputFormat = "#,##0"
            Me.ValueTotal1.OutputFormat = "#,##0"
        End If


    End Sub

    Private Sub Section3_DetailSection1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section3_DetailSection1.Format

        ' Uses the fewest decimals, from 0 to 3, that show the quantity exactly. For example, 12.5
        ' fails the 0-decimal test but equals its 1-decimal rounding, so it displays as "12.5". A
        ' value of 1.23456 fails every test up to 2 decimals, so it is rounded to 1.235 and shown
        ' with three places.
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

        ' Same ladder as OnHand, applied to the Available field.
        If Math.Round(Me.Fields("Available").Value, 0) = Me.Fields("Available").Value Then
            Me.Available1.OutputFormat = "#,##0"
            Me.Available1.Value = Math.Round(Me.Fields("Available").Value, 0)
        Else
            If Math.Round(Me.Fields("Available").Value, 1) = Me.Fields("Available").Value Then
                Me.Available1.OutputFormat = "#,##0.0"
                Me.Available1.Value = Math.Round(Me.Fields("Available").Value, 1)
            Else
                If Math.Round(Me.Fields("Available").Value, 2) = Me.Fields("Available").Value Then
                    Me.Available1.OutputFormat = "#,##0.00"
                    Me.Available1.Value = Math.Round(Me.Fields("Available").Value, 2)
                Else
                    Me.Available1.OutputFormat = "#,##0.000"
                    Me.Available1.Value = Math.Round(Me.Fields("Available").Value, 3)
                End If
            End If
        End If

        ' Same ladder again for Variance; a negative variance such as -0.25 stops at two decimals.
        If Math.Round(Me.Fields("Variance").Value, 0) = Me.Fields("Variance").Value Then
            Me.Variance1.OutputFormat = "#,##0"
            Me.Variance1.Value = Math.Round(Me.Fields("Variance").Value, 0)
        Else
            If Math.Round(Me.Fields("Variance").Value, 1) = Me.Fields("Variance").Value Then
                Me.Variance1.OutputFormat = "#,##0.0"
                Me.Variance1.Value = Math.Round(Me.Fields("Variance").Value, 1)
            Else
                If Math.Round(Me.Fields("Variance").Value, 2) = Me.Fields("Variance").Value Then
                    Me.Variance1.OutputFormat = "#,##0.00"
                    Me.Variance1.Value = Math.Round(Me.Fields("Variance").Value, 2)
                Else
                    Me.Variance1.OutputFormat = "#,##0.000"
                    Me.Variance1.Value = Math.Round(Me.Fields("Variance").Value, 3)
                End If
            End If
        End If

        ' These tests must follow the rounding above, so a quantity that rounds to zero at three
        ' decimals (for example 0.0004) also shows as a dash. ValueEa1 and ValueTotal1 are tested
        ' on the value they already hold for this row.
        If Me.OnHand1.Value = 0 Then
            Me.OnHand1.Text = "-"
        End If
        If Me.Available1.Value = 0 Then
            Me.Available1.Text = "-"
        End If
        If Me.Variance1.Value = 0 Then
            Me.Variance1.Text = "-"
        End If
        If Me.ValueEa1.Value = 0 Then
            Me.ValueEa1.Text = "-"
        End If
        If Me.ValueTotal1.Value = 0 Then
            Me.ValueTotal1.Text = "-"
        End If


    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As EventArgs) Handles GroupHeaderSection1.Format

        ' Joins the two fields with " - ", so the source "Adjust" and the comment "Shelf A" give
        ' "Adjust - Shelf A".
        Me.Text5.Text = Me.Fields("strSource").Value + " - " + Me.Fields("strComment").Value

    End Sub

    Private Sub Section4_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Section4.Format

        ' The summed value is in place by the time this section formats. A total of exactly zero
        ' shows as a dash, matching the detail rows.
        If Me.SumofValueTotal1.Value = 0 Then
            Me.SumofValueTotal1.Text = "-"
        End If

    End Sub

End Class
End Namespace
