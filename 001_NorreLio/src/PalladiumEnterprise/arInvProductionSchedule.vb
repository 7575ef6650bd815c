' Builds a production schedule report, filling each group header with an assembly's part,
' location, quantity and dates, and each detail row with a component's quantities and costs.
' ReportStart runs first and fixes the number format of every cost control from
' PL_CurrencyDecimal. After that, the header, detail and footer Format handlers run as each
' section is laid out. Quantities get the fewest decimal places, up to three, that still hold
' their value. Any zero quantity or cost is printed as "-" instead of a number.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arInvProductionSchedule

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        Me.lblitemtext.Text = Me.Fields("strPartNumber").Value.ToString + " - " + Me.Fields("strDesc").Value.ToString
        Me.lbllocation.Text = Me.Fields("strLocName").Value.ToString
        Me.lblreqqty.Text = Me.Fields("intReqQty").Value.ToString
        Me.lbltstartdate.Text = Me.Fields("dteStartDate").Value.ToString()
        Me.lblduedate.Text = Me.Fields("dteDueDate").Value.ToString()
        Me.lbldirection.Text = Me.Fields("strAssemble").Value.ToString()

        ' The completion caption and value controls are shown or hidden in pairs, so completion
        ' details appear only for completed rows.
        If Me.Fields("blnCompleted").Value = True Then
            Me.txtcompdte.Visible = True
            Me.lblcompletiondate.Visible = True
            Me.txtmanqty.Visible = True
            Me.lblmanqty.Visible = True
            Me.txtassid.Visible = True
            Me.lblassid.Visible = True
            ' A missing completion date leaves the label blank rather than calling ToString on
            ' Nothing.
            If IsNothing(Me.Fields("dteCompletedDate").Value) Then
                Me.lblcompletiondate.Text = ""
            Else
                Me.lblcompletiondate.Text = Me.Fields("dteCompletedDate").Value.ToString()
            End If
            Me.lblmanqty.Text = Me.Fields("intManQty").Value.ToString()
            Me.lblassid.Text = Me.Fields("strAsmDocID").Value.ToString()
        Else
            Me.txtcompdte.Visible = False
            Me.lblcompletiondate.Visible = False
            Me.txtmanqty.Visible = False
            Me.lblmanqty.Visible = False
            Me.txtassid.Visible = False
            Me.lblassid.Visible = False
        End If


        ' Finds the smallest precision at which rounding leaves the value unchanged. For example,
        ' 1.25 rounds to 1 at zero places and 1.2 at one place, but stays 1.25 at two places, so
        ' it is shown with two decimals.
        If System.Math.Round(Me.Fields("intReqQty").Value, 0) = Me.Fields("intReqQty").Value Then
            Me.lblreqqty.Value = System.Math.Round(Me.Fields("intReqQty").Value, 0)
        Else
            If System.Math.Round(Me.Fields("intReqQty").Value, 1) = Me.Fields("intReqQty").Value Then
                Me.lblreqqty.Value = System.Math.Round(Me.Fields("intReqQty").Value, 1)
            Else
                If System.Math.Round(Me.Fields("intReqQty").Value, 2) = Me.Fields("intReqQty").Value Then
                    Me.lblreqqty.Value = System.Math.Round(Me.Fields("intReqQty").Value, 2)
                Else
                    ' Values needing more than three places are cut to three, so 0.1234 becomes
                    ' 0.123.
                    Me.lblreqqty.Value = System.Math.Round(Me.Fields("intReqQty").Value, 3)
                End If

            End If
        End If

        ' This runs whether or not the row is completed, so the manufactured quantity label gets a
        ' value even while it is hidden.
        If System.Math.Round(Me.Fields("intManQty").Value, 0) = Me.Fields("intManQty").Value Then
            Me.lblmanqty.Value = System.Math.Round(Me.Fields("intManQty").Value, 0)
        Else
            If System.Math.Round(Me.Fields("intManQty").Value, 1) = Me.Fields("intManQty").Value Then
                Me.lblmanqty.Value = System.Math.Round(Me.Fields("intManQty").Value, 1)
            Else
                If System.Math.Round(Me.Fields("intManQty").Value, 2) = Me.Fields("intManQty").Value Then
                    Me.lblmanqty.Value = System.Math.Round(Me.Fields("intManQty").Value, 2)
                Else
                    Me.lblmanqty.Value = System.Math.Round(Me.Fields("intManQty").Value, 3)
                End If

            End If
        End If

        ' The zero test reads the rounded value, so anything that rounds to zero at three places
        ' also shows "-". For example, 0.0004 fails each test and becomes 0.000.
        If Me.lblreqqty.Value = 0 Then
            Me.lblreqqty.Text = "-"
        End If

        If Me.lblmanqty.Value = 0 Then
            Me.lblmanqty.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Formats one component detail row, using the same precision search as the group header, plus
    ''' zero-to-dash handling for each quantity and cost control.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format


        ' The output format and the value are set together so the printed digits match the
        ' precision chosen. An integral value prints with a thousands separator and no decimals.
        If System.Math.Round(Me.Fields("decCompReqQty").Value, 0) = Me.Fields("decCompReqQty").Value Then
            Me.decCompReqQty1.OutputFormat = "#,##0"
            Me.decCompReqQty1.Value = System.Math.Round(Me.Fields("decCompReqQty").Value, 0)
        Else
            If System.Math.Round(Me.Fields("decCompReqQty").Value, 1) = Me.Fields("decCompReqQty").Value Then
                Me.decCompReqQty1.OutputFormat = "#,##0.0"
                Me.decCompReqQty1.Value = System.Math.Round(Me.Fields("decCompReqQty").Value, 1)
            Else
                If System.Math.Round(Me.Fields("decCompReqQty").Value, 2) = Me.Fields("decCompReqQty").Value Then
                    Me.decCompReqQty1.OutputFormat = "#,##0.00"
                    Me.decCompReqQty1.Value = System.Math.Round(Me.Fields("decCompReqQty").Value, 2)
                Else
                    Me.decCompReqQty1.OutputFormat = "#,##0.000"
                    Me.decCompReqQty1.Value = System.Math.Round(Me.Fields("decCompReqQty").Value, 3)
                End If

            End If
        End If

        If System.Math.Round(Me.Fields("decCompUsedQty").Value, 0) = Me.Fields("decCompUsedQty").Value Then
            Me.decCompUsedQty1.OutputFormat = "#,##0"
            Me.decCompUsedQty1.Value = System.Math.Round(Me.Fields("decCompUsedQty").Value, 0)
        Else
            If System.Math.Round(Me.Fields("decCompUsedQty").Value, 1) = Me.Fields("decCompUsedQty").Value Then
                Me.decCompUsedQty1.OutputFormat = "#,##0.0"
                Me.decCompUsedQty1.Value = System.Math.Round(Me.Fields("decCompUsedQty").Value, 1)
            Else
                If System.Math.Round(Me.Fields("decCompUsedQty").Value, 2) = Me.Fields("decCompUsedQty").Value Then
                    Me.decCompUsedQty1.OutputFormat = "#,##0.00"
                    Me.decCompUsedQty1.Value = System.Math.Round(Me.Fields("decCompUsedQty").Value, 2)
                Else
                    Me.decCompUsedQty1.OutputFormat = "#,##0.000"
                    Me.decCompUsedQty1.Value = System.Math.Round(Me.Fields("decCompUsedQty").Value, 3)
                End If

            End If
        End If

        If System.Math.Round(Me.Fields("decCompVarQty").Value, 0) = Me.Fields("decCompVarQty").Value Then
            Me.decCompVarQty1.OutputFormat = "#,##0"
            Me.decCompVarQty1.Value = System.Math.Round(Me.Fields("decCompVarQty").Value, 0)
        Else
            If System.Math.Round(Me.Fields("decCompVarQty").Value, 1) = Me.Fields("decCompVarQty").Value Then
                Me.decCompVarQty1.OutputFormat = "#,##0.0"
                Me.decCompVarQty1.Value = System.Math.Round(Me.Fields("decCompVarQty").Value, 1)
            Else
                If System.Math.Round(Me.Fields("decCompVarQty").Value, 2) = Me.Fields("decCompVarQty").Value Then
                    Me.decCompVarQty1.OutputFormat = "#,##0.00"
                    Me.decCompVarQty1.Value = System.Math.Round(Me.Fields("decCompVarQty").Value, 2)
                Else
                    Me.decCompVarQty1.OutputFormat = "#,##0.000"
                    Me.decCompVarQty1.Value = System.Math.Round(Me.Fields("decCompVarQty").Value, 3)
                End If

            End If
        End If

        ' The cost controls are not rounded here. Their formats come from ReportStart, and only
        ' the zero-to-dash swap happens per row.
        If Me.decCompReqQty1.Value = 0 Then
            Me.decCompReqQty1.Text = "-"
        End If
        If Me.decCompReqCost1.Value = 0 Then
            Me.decCompReqCost1.Text = "-"
        End If
        If Me.decCompUsedQty1.Value = 0 Then
            Me.decCompUsedQty1.Text = "-"
        End If
        If Me.decCompVarQty1.Value = 0 Then
            Me.decCompVarQty1.Text = "-"
        End If
        If Me.decCompVarCost1.Value = 0 Then
            Me.decCompVarCost1.Text = "-"
        End If
        If Me.decCompUnitCost1.Value = 0 Then
            Me.decCompUnitCost1.Text = "-"
        End If
        If Me.decCompUsedCost1.Value = 0 Then
            Me.decCompUsedCost1.Text = "-"
        End If


    End Sub

    ''' <summary>
    ''' Each group's three cost totals print "-" when they come to zero, matching the detail rows.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format

        If Me.SumofdecCompReqCost1.Value = 0 Then
            Me.SumofdecCompReqCost1.Text = "-"
        End If
        If Me.SumofdecCompUsedCost1.Value = 0 Then
            Me.SumofdecCompUsedCost1.Text = "-"
        End If
        If Me.SumofdecCompVarCost1.Value = 0 Then
            Me.SumofdecCompVarCost1.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Runs once before any section is formatted, so every later Format handler sees these cost
    ''' formats already in place.
    ''' </summary>
    Private Sub arInvProductionSchedule_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        'Set number format
        If PL_CurrencyDecimal = 2 Then
            Me.SumofdecCompReqCost1.OutputFormat = "#,##0.00"
            Me.SumofdecCompUsedCost1.OutputFormat = "#,##0.00"
            Me.SumofdecCompVarCost1.OutputFormat = "#,##0.00"

            Me.decCompUnitCost1.OutputFormat = "#,##0.00"
            Me.decCompReqCost1.OutputFormat = "#,##0.00"
            Me.decCompUsedCost1.OutputFormat = "#,##0.00"
            Me.decCompVarCost1.OutputFormat = "#,##0.00"

        Else
            ' Any PL_CurrencyDecimal value other than 2 falls here and shows costs as whole
            ' numbers.
            Me.SumofdecCompReqCost1.OutputFormat = "#,##0"
            Me.SumofdecCompUsedCost1.OutputFormat = "#,##0"
            Me.SumofdecCompVarCost1.OutputFormat = "#,##0"

            Me.decCompUnitCost1.OutputFormat = "#,##0"
            Me.decCompReqCost1.OutputFormat = "#,##0"
            Me.decCompUsedCost1.OutputFormat = "#,##0"
            Me.decCompVarCost1.OutputFormat = "#,##0"

        End If
    End Sub
End Class
End Namespace
