' Sets number formats and zero markers on a report's boxes as the report is laid out. At report
' start, the three value boxes get two decimals or none, depending on the system currency-decimal
' setting. As each Section3 is formatted, five boxes are each given the fewest decimals, up to
' three, that show their field exactly, and any of six boxes whose value is zero shows a dash
' instead. The group header repeats the decimal choice for Available1 only, and the group footer
' puts dashes in place of zero sums.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvSyn

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format

    End Sub

    ''' <summary>
    ''' Runs each time Section3 is laid out. The format is chosen per row, so one row may show 3
    ''' while the next shows 3.25.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        '- Do Number formats    
        If Math.Round(Fields("Available").Value, 0) = Fields("Available").Value Then
            Available1.OutputFormat = "#,##0"
            Available1.Value = Math.Round(Fields("Available").Value, 0)
        ElseIf Math.Round(Fields("Available").Value, 1) = Fields("Available").Value Then
            Available1.OutputFormat = "#,##0.0"
            Available1.Value = Math.Round(Fields("Available").Value, 1)
        ElseIf Math.Round(Fields("Available").Value, 2) = Fields("Available").Value Then
            Available1.OutputFormat = "#,##0.00"
            Available1.Value = Math.Round(Fields("Available").Value, 2)
        Else
            Available1.OutputFormat = "#,##0.000"
            Available1.Value = Math.Round(Fields("Available").Value, 3)
        End If

        If Math.Round(Fields("Allocated").Value, 0) = Fields("Allocated").Value Then
            Allocated1.OutputFormat = "#,##0"
            Allocated1.Value = Math.Round(Fields("Allocated").Value, 0)
        ElseIf Math.Round(Fields("Allocated").Value, 1) = Fields("Allocated").Value Then
            Allocated1.OutputFormat = "#,##0.0"
            Allocated1.Value = Math.Round(Fields("Allocated").Value, 1)
        ElseIf Math.Round(Fields("Allocated").Value, 2) = Fields("Allocated").Value Then
            Allocated1.OutputFormat = "#,##0.00"
            Allocated1.Value = Math.Round(Fields("Allocated").Value, 2)
        Else
            Allocated1.OutputFormat = "#,##0.000"
            Allocated1.Value = Math.Round(Fields("Allocated").Value, 3)
        End If

        If Math.Round(Fields("Manufacture").Value, 0) = Fields("Manufacture").Value Then
            Manufacture1.OutputFormat = "#,##0"
            Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 0)
        ElseIf Math.Round(Fields("Manufacture").Value, 1) = Fields("Manufacture").Value Then
            Manufacture1.OutputFormat = "#,##0.0"
            Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 1)
        ElseIf Math.Round(Fields("Manufacture").Value, 2) = Fields("Manufacture").Value Then
            Manufacture1.OutputFormat = "#,##0.00"
            Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 2)
        Else
            Manufacture1.OutputFormat = "#,##0.000"
            Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 3)
        End If

        If Math.Round(Fields("OnHand").Value, 0) = Fields("OnHand").Value Then
            OnHand1.OutputFormat = "#,##0"
            OnHand1.Value = Math.Round(Fields("OnHand").Value, 0)
        ElseIf Math.Round(Fields("OnHand").Value, 1) = Fields("OnHand").Value Then
            OnHand1.OutputFormat = "#,##0.0"
            OnHand1.Value = Math.Round(Fields("OnHand").Value, 1)
        ElseIf Math.Round(Fields("OnHand").Value, 2) = Fields("OnHand").Value Then
            OnHand1.OutputFormat = "#,##0.00"
            OnHand1.Value = Math.Round(Fields("OnHand").Value, 2)
        Else
            OnHand1.OutputFormat = "#,##0.000"
            OnHand1.Value = Math.Round(Fields("OnHand").Value, 3)
        End If

        If Math.Round(Fields("UnitCost").Value, 0) = Fields("UnitCost").Value Then
            UnitCost1.OutputFormat = "#,##0"
            UnitCost1.Value = Math.Round(Fields("UnitCost").Value, 0)
        ElseIf Math.Round(Fields("UnitCost").Value, 1) = Fields("UnitCost").Value Then
            UnitCost1.OutputFormat = "#,##0.0"
            UnitCost1.Value = Math.Round(Fields("UnitCost").Value, 1)
        ElseIf Math.Round(Fields("UnitCost").Value, 2) = Fields("UnitCost").Value Then
            UnitCost1.OutputFormat = "#,##0.00"
            UnitCost1.Value = Math.Round(Fields("UnitCost").Value, 2)
        Else
            UnitCost1.OutputFormat = "#,##0.000"
            UnitCost1.Value = Math.Round(Fields("UnitCost").Value, 3)
        End If

        ' These checks run after the rounding above, so a tiny value such as 0.0004 rounds to 0
        ' and shows as a dash rather than 0.000. Setting Text after Value replaces the formatted
        ' number with the dash.
        If Available1.Value = 0 Then
            Available1.Text = "-"
        End If

        If Allocated1.Value = 0 Then
            Allocated1.Text = "-"
        End If

        If Manufacture1.Value = 0 Then
            Manufacture1.Text = "-"
        End If

        If OnHand1.Value = 0 Then
            OnHand1.Text = "-"
        End If

        If UnitCost1.Value = 0 Then
            UnitCost1.Text = "-"
        End If

        ' Value1 is not assigned in this method. Its value comes from its own binding, and its
        ' format is set once in arInvSyn_ReportStart.
        If Value1.Value = 0 Then
            Value1.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Runs once before any section is formatted, so these formats hold for every detail row and
    ''' group footer.
    ''' </summary>
    Private Sub arInvSyn_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        ' Only a setting of exactly 2 gives two decimals. Any other value, including 3 or 0, gives
        ' whole numbers.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            SumofValue1.OutputFormat = "#,##0.00"
            Value1.OutputFormat = "#,##0.00"
            SumofValue2.OutputFormat = "#,##0.00"
        Else
            SumofValue1.OutputFormat = "#,##0"
            Value1.OutputFormat = "#,##0"
            SumofValue2.OutputFormat = "#,##0"
        End If

    End Sub

    ''' <summary>
    ''' Applies the same fewest-decimals rule as Section3_Format, but only to Available1, using the
    ''' field value current when the group header is laid out.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        '- Do Number formats    
        If Math.Round(Fields("Available").Value, 0) = Fields("Available").Value Then
            Available1.OutputFormat = "#,##0"
            Available1.Value = Math.Round(Fields("Available").Value, 0)
        ElseIf Math.Round(Fields("Available").Value, 1) = Fields("Available").Value Then
            Available1.OutputFormat = "#,##0.0"
            Available1.Value = Math.Round(Fields("Available").Value, 1)
        ElseIf Math.Round(Fields("Available").Value, 2) = Fields("Available").Value Then
            Available1.OutputFormat = "#,##0.00"
            Available1.Value = Math.Round(Fields("Available").Value, 2)
        Else
            Available1.OutputFormat = "#,##0.000"
            Available1.Value = Math.Round(Fields("Available").Value, 3)
        End If
    End Sub

    ''' <summary>
    ''' Group sums are left in their designed format. Only a total of exactly zero is replaced by a
    ''' dash.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format

        If SumofAvailable1.Value = 0 Then
            SumofAvailable1.Text = "-"
        End If

        If SumofAllocated1.Value = 0 Then
            SumofAllocated1.Text = "-"
        End If

        If SumofManufacture1.Value = 0 Then
            SumofManufacture1.Text = "-"
        End If

        If SumofOnHand1.Value = 0 Then
            SumofOnHand1.Text = "-"
        End If

        If SumofValue1.Value = 0 Then
            SumofValue1.Text = "-"
        End If

    End Sub


End Class
End Namespace
