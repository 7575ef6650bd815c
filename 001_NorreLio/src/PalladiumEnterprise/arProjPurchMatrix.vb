' Formats an ActiveReports report that lays out project quantities and values for quote, sales
' order, invoice, cost of sales issue, remaining and over columns. At report start, the currency
' columns and their totals get a number format chosen from the system currency decimal setting.
' Each detail row trims its quantity cells to the fewest decimals, up to three, that still hold
' the value. Zero cells in detail rows, group footers and the "2" totals print as a dash. The
' group header shows project number and name, and a caption changes when the exclude checkbox is
' ticked.
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports Obberen

Namespace NorreLio.PalladiumEnterprise
Public Class arProjPurchMatrix

    ''' <summary>
    ''' Builds the group caption from the current record's project number and name, so it is rebuilt
    ''' for each project group.
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        Text19.Text = Me.Fields("ProjectNumber").Value + " - " + Me.Fields("ProjectName").Value
    End Sub

    ''' <summary>
    ''' ReportStart fires once before any section is formatted, so these OutputFormat settings apply
    ''' to every detail row and both sets of totals. Quantity cells are not set here; the detail
    ''' handler sets them row by row.
    ''' </summary>
    Private Sub arProjPurchMatrix_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a setting of exactly 2 gives two decimals; any other value falls through to whole
        ' numbers. For example, 1234.56 prints as "1,234.56" when the setting is 2, and "1,235"
        ' otherwise.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            Me.QuoteValue1.OutputFormat = "#,##0.00"
            Me.SoValue1.OutputFormat = "#,##0.00"
            Me.InvValue1.OutputFormat = "#,##0.00"
            Me.CostofSalesIssueVal1.OutputFormat = "#,##0.00"
            Me.RemainValue1.OutputFormat = "#,##0.00"
            Me.OverValue1.OutputFormat = "#,##0.00"
            Me.SumofQuoteValue1.OutputFormat = "#,##0.00"
            Me.SumofSoValue1.OutputFormat = "#,##0.00"
            Me.SumofInvValue1.OutputFormat = "#,##0.00"
            Me.SumofCostofSalesIssueVal1.OutputFormat = "#,##0.00"
            Me.SumofRemainValue1.OutputFormat = "#,##0.00"
            Me.SumofOverValue1.OutputFormat = "#,##0.00"
            Me.SumofQuoteValue2.OutputFormat = "#,##0.00"
            Me.SumofSoValue2.OutputFormat = "#,##0.00"
            Me.SumofInvValue2.OutputFormat = "#,##0.00"
            Me.SumofCostofSalesIssueVal2.OutputFormat = "#,##0.00"
            Me.SumofRemainValue2.OutputFormat = "#,##0.00"
            Me.SumofOverValue2.OutputFormat = "#,##0.00"
        Else
            ' Whole-number format for every non-2 setting, including 0 and settings above 2.
            Me.QuoteValue1.OutputFormat = "#,##0"
            Me.SoValue1.OutputFormat = "#,##0"
            Me.InvValue1.OutputFormat = "#,##0"
            Me.CostofSalesIssueVal1.OutputFormat = "#,##0"
            Me.RemainValue1.OutputFormat = "#,##0"
            Me.OverValue1.OutputFormat = "#,##0"
            Me.SumofQuoteValue1.OutputFormat = "#,##0"
            Me.SumofSoValue1.OutputFormat = "#,##0"
            Me.SumofInvValue1.OutputFormat = "#,##0"
            Me.SumofCostofSalesIssueVal1.OutputFormat = "#,##0"
            Me.SumofRemainValue1.OutputFormat = "#,##0"
            Me.SumofOverValue1.OutputFormat = "#,##0"
            Me.SumofQuoteValue2.OutputFormat = "#,##0"
            Me.SumofSoValue2.OutputFormat = "#,##0"
            Me.SumofInvValue2.OutputFormat = "#,##0"
            Me.SumofCostofSalesIssueVal2.OutputFormat = "#,##0"
            Me.SumofRemainValue2.OutputFormat = "#,##0"
            Me.SumofOverValue2.OutputFormat = "#,##0"
        End If
    End Sub

    ''' <summary>
    ''' Runs for each detail row before it is laid out. Each quantity is written back into its cell
    ''' at the smallest precision that loses nothing, and zero cells are then replaced with a dash.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' Tries 0, 1 and 2 decimals in turn and takes the first rounding that equals the raw
        ' value. For example, 2.5 fails at 0 because Math.Round uses banker's rounding and gives
        ' 2, then matches at 1, so it shows 2.5. A value of 1.23456 matches at none of them and
        ' falls to the three-decimal branch as 1.235.
        If Math.Round(Me.Fields("QuoteQty").Value, 0) = Me.Fields("QuoteQty").Value Then
            Me.QuoteQty1.Value = Math.Round(Me.Fields("QuoteQty").Value, 0)
        Else
            If Math.Round(Me.Fields("QuoteQty").Value, 1) = Me.Fields("QuoteQty").Value Then
                Me.QuoteQty1.Value = Math.Round(Me.Fields("QuoteQty").Value, 1)
            Else
                If Math.Round(Me.Fields("QuoteQty").Value, 2) = Me.Fields("QuoteQty").Value Then
                    Me.QuoteQty1.Value = Math.Round(Me.Fields("QuoteQty").Value, 2)
                Else
                    ' Three decimals is the floor of the cascade, so finer quantities are rounded
                    ' here rather than shown in full. The same four-step pattern repeats for each
                    ' quantity column below.
                    Me.QuoteQty1.Value = Math.Round(Me.Fields("QuoteQty").Value, 3)
                End If
            End If
        End If

        If Math.Round(Me.Fields("SoQty").Value, 0) = Me.Fields("SoQty").Value Then
            Me.SoQty1.Value = Math.Round(Me.Fields("SoQty").Value, 0)
        Else
            If Math.Round(Me.Fields("SoQty").Value, 1) = Me.Fields("SoQty").Value Then
                Me.SoQty1.Value = Math.Round(Me.Fields("SoQty").Value, 1)
            Else
                If Math.Round(Me.Fields("SoQty").Value, 2) = Me.Fields("SoQty").Value Then
                    Me.SoQty1.Value = Math.Round(Me.Fields("SoQty").Value, 2)
                Else
                    Me.SoQty1.Value = Math.Round(Me.Fields("SoQty").Value, 3)
                End If
            End If
        End If

        If Math.Round(Me.Fields("InvQty").Value, 0) = Me.Fields("InvQty").Value Then
            Me.InvQty1.Value = Math.Round(Me.Fields("InvQty").Value, 0)
        Else
            If Math.Round(Me.Fields("InvQty").Value, 1) = Me.Fields("InvQty").Value Then
                Me.InvQty1.Value = Math.Round(Me.Fields("InvQty").Value, 1)
            Else
                If Math.Round(Me.Fields("InvQty").Value, 2) = Me.Fields("InvQty").Value Then
                    Me.InvQty1.Value = Math.Round(Me.Fields("InvQty").Value, 2)
                Else
                    Me.InvQty1.Value = Math.Round(Me.Fields("InvQty").Value, 3)
                End If
            End If
        End If

        If Math.Round(Me.Fields("CostofSalesIssueQty").Value, 0) = Me.Fields("CostofSalesIssueQty").Value Then
            Me.CostofSalesIssueQty1.Value = Math.Round(Me.Fields("CostofSalesIssueQty").Value, 0)
        Else
            If Math.Round(Me.Fields("CostofSalesIssueQty").Value, 1) = Me.Fields("CostofSalesIssueQty").Value Then
                Me.CostofSalesIssueQty1.Value = Math.Round(Me.Fields("CostofSalesIssueQty").Value, 1)
            Else
                If Math.Round(Me.Fields("CostofSalesIssueQty").Value, 2) = Me.Fields("CostofSalesIssueQty").Value Then
                    Me.CostofSalesIssueQty1.Value = Math.Round(Me.Fields("CostofSalesIssueQty").Value, 2)
                Else
                    Me.CostofSalesIssueQty1.Value = Math.Round(Me.Fields("CostofSalesIssueQty").Value, 3)
                End If
            End If
        End If

        If Math.Round(Me.Fields("RemainQty").Value, 0) = Me.Fields("RemainQty").Value Then
            Me.RemainQty1.Value = Math.Round(Me.Fields("RemainQty").Value, 0)
        Else
            If Math.Round(Me.Fields("RemainQty").Value, 1) = Me.Fields("RemainQty").Value Then
                Me.RemainQty1.Value = Math.Round(Me.Fields("RemainQty").Value, 1)
            Else
                If Math.Round(Me.Fields("RemainQty").Value, 2) = Me.Fields("RemainQty").Value Then
                    Me.RemainQty1.Value = Math.Round(Me.Fields("RemainQty").Value, 2)
                Else
                    Me.RemainQty1.Value = Math.Round(Me.Fields("RemainQty").Value, 3)
                End If
            End If
        End If

        If Math.Round(Me.Fields("OverQty").Value, 0) = Me.Fields("OverQty").Value Then
            Me.OverQty1.Value = Math.Round(Me.Fields("OverQty").Value, 0)
        Else
            If Math.Round(Me.Fields("OverQty").Value, 1) = Me.Fields("OverQty").Value Then
                Me.OverQty1.Value = Math.Round(Me.Fields("OverQty").Value, 1)
            Else
                If Math.Round(Me.Fields("OverQty").Value, 2) = Me.Fields("OverQty").Value Then
                    Me.OverQty1.Value = Math.Round(Me.Fields("OverQty").Value, 2)
                Else
                    Me.OverQty1.Value = Math.Round(Me.Fields("OverQty").Value, 3)
                End If
            End If
        End If

        ' These checks run after the rounding above, so they see the rounded quantity. For
        ' example, 0.0004 becomes 0 at three decimals and prints as "-". Setting Text after Value
        ' makes the dash replace the formatted number for this row only.
        If Me.QuoteQty1.Value = 0 Then
            Me.QuoteQty1.Text = "-"
        End If

        ' Value columns are compared as they stand, with no rounding. A tiny nonzero amount such
        ' as 0.001 is therefore not replaced and prints with the currency format chosen at report
        ' start.
        If Me.QuoteValue1.Value = 0 Then
            Me.QuoteValue1.Text = "-"
        End If

        If Me.SoQty1.Value = 0 Then
            Me.SoQty1.Text = "-"
        End If

        If Me.SoValue1.Value = 0 Then
            Me.SoValue1.Text = "-"
        End If

        If Me.InvQty1.Value = 0 Then
            Me.InvQty1.Text = "-"
        End If

        If Me.InvValue1.Value = 0 Then
            Me.InvValue1.Text = "-"
        End If

        If Me.CostofSalesIssueQty1.Value = 0 Then
            Me.CostofSalesIssueQty1.Text = "-"
        End If

        If Me.CostofSalesIssueVal1.Value = 0 Then
            Me.CostofSalesIssueVal1.Text = "-"
        End If

        If Me.RemainQty1.Value = 0 Then
            Me.RemainQty1.Text = "-"
        End If

        If Me.RemainValue1.Value = 0 Then
            Me.RemainValue1.Text = "-"
        End If

        If Me.OverQty1.Value = 0 Then
            Me.OverQty1.Text = "-"
        End If

        If Me.OverValue1.Value = 0 Then
            Me.OverValue1.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Uses BeforePrint rather than Format, so the group's summary values are final when compared.
    ''' The quantity sums here do not go through the decimal-trimming cascade and keep the format
    ''' set on the control.
    ''' </summary>
    Private Sub GroupFooterSection1_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.BeforePrint
        If Me.SumofQuoteQty1.Value = 0 Then
            Me.SumofQuoteQty1.Text = "-"
        End If

        If Me.SumofQuoteValue1.Value = 0 Then
            Me.SumofQuoteValue1.Text = "-"
        End If

        If Me.SumofSoQty1.Value = 0 Then
            Me.SumofSoQty1.Text = "-"
        End If

        If Me.SumofSoValue1.Value = 0 Then
            Me.SumofSoValue1.Text = "-"
        End If

        If Me.SumofInvQty1.Value = 0 Then
            Me.SumofInvQty1.Text = "-"
        End If

        If Me.SumofInvValue1.Value = 0 Then
            Me.SumofInvValue1.Text = "-"
        End If

        If Me.SumofCostofSalesIssueQty1.Value = 0 Then
            Me.SumofCostofSalesIssueQty1.Text = "-"
        End If

        If Me.SumofCostofSalesIssueVal1.Value = 0 Then
            Me.SumofCostofSalesIssueVal1.Text = "-"
        End If

        If Me.SumofRemainQty1.Value = 0 Then
            Me.SumofRemainQty1.Text = "-"
        End If

        If Me.SumofRemainValue1.Value = 0 Then
            Me.SumofRemainValue1.Text = "-"
        End If

        If Me.SumofOverQty1.Value = 0 Then
            Me.SumofOverQty1.Text = "-"
        End If

        If Me.SumofOverValue1.Value = 0 Then
            Me.SumofOverValue1.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Same zero-to-dash rule for the "2" summary controls, whose value formats were also set in
    ''' ReportStart.
    ''' </summary>
    Private Sub Section4_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.BeforePrint
        If Me.SumofQuoteQty2.Value = 0 Then
            Me.SumofQuoteQty2.Text = "-"
        End If

        If Me.SumofQuoteValue2.Value = 0 Then
            Me.SumofQuoteValue2.Text = "-"
        End If

        If Me.SumofSoQty2.Value = 0 Then
            Me.SumofSoQty2.Text = "-"
        End If

        If Me.SumofSoValue2.Value = 0 Then
            Me.SumofSoValue2.Text = "-"
        End If

        If Me.SumofInvQty2.Value = 0 Then
            Me.SumofInvQty2.Text = "-"
        End If

        If Me.SumofInvValue2.Value = 0 Then
            Me.SumofInvValue2.Text = "-"
        End If

        If Me.SumofCostofSalesIssueQty2.Value = 0 Then
            Me.SumofCostofSalesIssueQty2.Text = "-"
        End If

        If Me.SumofCostofSalesIssueVal2.Value = 0 Then
            Me.SumofCostofSalesIssueVal2.Text = "-"
        End If

        If Me.SumofRemainQty2.Value = 0 Then
            Me.SumofRemainQty2.Text = "-"
        End If

        If Me.SumofRemainValue2.Value = 0 Then
            Me.SumofRemainValue2.Text = "-"
        End If

        If Me.SumofOverQty2.Value = 0 Then
            Me.SumofOverQty2.Text = "-"
        End If

        If Me.SumofOverValue2.Value = 0 Then
            Me.SumofOverValue2.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' When the checkbox value converts to True, the caption is swapped. Otherwise the caption
    ''' keeps whatever text it already holds, because nothing here resets it.
    ''' </summary>
    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format
        If CBool(chkExcludeCOG.Value) Then
            Text22.Text = "COS (Issues & Adj)"
        End If
    End Sub
End Class
End Namespace
