' Lays out a project report that, for each project group, shows quote, sales order, invoiced,
' inventory cost, remaining and over figures as a quantity and value pair, followed by group
' totals and a second set of totals. ReportStart runs once before any section is formatted and
' chooses between two-decimal and whole-number currency formats for every value box. The per-row
' Format handler then sets each quantity to the fewest decimals, up to three, that show it
' exactly. Zeros in rows and totals are shown as a dash. A column label changes when the
' exclude-COG check box is set.
Namespace NorreLio.PalladiumEnterprise
Public Class arProjCombMatrix

    ''' <summary>
    ''' Fills the group heading from the row that starts the group, so it reads as project number, a
    ''' spaced hyphen, then project name, for example "P100 - Warehouse".
    ''' </summary>
    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        Text19.Text = Me.Fields("ProjectNumber").Value + " - " + Me.Fields("ProjectName").Value
    End Sub

    ''' <summary>
    ''' Runs before any section is formatted, so these OutputFormat settings apply to every row and
    ''' total. Only a PL_CurrencyDecimal of exactly 2 gives two decimals. Any other value, including
    ''' 0 or 3, falls to the whole-number format. Quantity boxes are not changed here, because
    ''' Section3_Format sets their precision per row.
    ''' </summary>
    Private Sub arProjCombMatrix_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        If PL_CurrencyDecimal = 2 Then
            QuoteValue1.OutputFormat = "#,##0.00"
            SoValue1.OutputFormat = "#,##0.00"
            InvValue1.OutputFormat = "#,##0.00"
            InvCostValue1.OutputFormat = "#,##0.00"
            RemainValue1.OutputFormat = "#,##0.00"
            OverValue1.OutputFormat = "#,##0.00"
            SumofQuoteValue1.OutputFormat = "#,##0.00"
            SumofSoValue1.OutputFormat = "#,##0.00"
            SumofInvValue1.OutputFormat = "#,##0.00"
            SumInvCostValue1.OutputFormat = "#,##0.00"
            SumofRemainValue1.OutputFormat = "#,##0.00"
            SumofOverValue1.OutputFormat = "#,##0.00"
            SumofQuoteValue2.OutputFormat = "#,##0.00"
            SumofSoValue2.OutputFormat = "#,##0.00"
            SumofInvValue2.OutputFormat = "#,##0.00"
            SumInvCostValue2.OutputFormat = "#,##0.00"
            SumofRemainValue2.OutputFormat = "#,##0.00"
            SumofOverValue2.OutputFormat = "#,##0.00"
        Else
            ' The whole-number branch covers the same eighteen value boxes as the branch above. A
            ' box added to one branch must be added to the other, or it keeps its designer format
            ' under that setting.
            QuoteValue1.OutputFormat = "#,##0"
            SoValue1.OutputFormat = "#,##0"
            InvValue1.OutputFormat = "#,##0"
            InvCostValue1.OutputFormat = "#,##0"
            RemainValue1.OutputFormat = "#,##0"
            OverValue1.OutputFormat = "#,##0"
            SumofQuoteValue1.OutputFormat = "#,##0"
            SumofSoValue1.OutputFormat = "#,##0"
            SumofInvValue1.OutputFormat = "#,##0"
            SumInvCostValue1.OutputFormat = "#,##0"
            SumofRemainValue1.OutputFormat = "#,##0"
            SumofOverValue1.OutputFormat = "#,##0"
            SumofQuoteValue2.OutputFormat = "#,##0"
            SumofSoValue2.OutputFormat = "#,##0"
            SumofInvValue2.OutputFormat = "#,##0"
            SumInvCostValue2.OutputFormat = "#,##0"
            SumofRemainValue2.OutputFormat = "#,##0"
            SumofOverValue2.OutputFormat = "#,##0"
        End If
    End Sub

    ''' <summary>
    ''' Handles each data row. Quantities are set first, then every zero quantity or value box is
    ''' swapped for a dash. That order matters because the zero checks read the values assigned just
    ''' above.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Tries 0, 1 and 2 decimals in turn and keeps the first rounding that equals the raw
        ' value, otherwise it rounds to 3. For example, 4 stays 4, and 2.5 fails at 0 decimals but
        ' matches at 1, so it shows 2.5. The value 1.23456 matches none of them and becomes 1.235.
        ' The same ladder is repeated for each quantity field below.
        If Math.Round(Me.Fields("QuoteQty").Value, 0) = Me.Fields("QuoteQty").Value Then
            QuoteQty1.Value = Math.Round(Me.Fields("QuoteQty").Value, 0)
        Else
            If Math.Round(Me.Fields("QuoteQty").Value, 1) = Me.Fields("QuoteQty").Value Then
                QuoteQty1.Value = Math.Round(Me.Fields("QuoteQty").Value, 1)
            Else
                If Math.Round(Me.Fields("QuoteQty").Value, 2) = Me.Fields("QuoteQty").Value Then
                    QuoteQty1.Value = Math.Round(Me.Fields("QuoteQty").Value, 2)
                Else
                    QuoteQty1.Value = Math.Round(Me.Fields("QuoteQty").Value, 3)
                End If
            End If
        End If


        ' The source field is RqQty, but the result goes into the sales-order quantity box,
        ' SoQty1.
        If Math.Round(Me.Fields("RqQty").Value, 0) = Me.Fields("RqQty").Value Then
            SoQty1.Value = Math.Round(Me.Fields("RqQty").Value, 0)
        Else
            If Math.Round(Me.Fields("RqQty").Value, 1) = Me.Fields("RqQty").Value Then
                SoQty1.Value = Math.Round(Me.Fields("RqQty").Value, 1)
            Else
                If Math.Round(Me.Fields("RqQty").Value, 2) = Me.Fields("RqQty").Value Then
                    SoQty1.Value = Math.Round(Me.Fields("RqQty").Value, 2)
                Else
                    SoQty1.Value = Math.Round(Me.Fields("RqQty").Value, 3)
                End If
            End If
        End If

        If Math.Round(Me.Fields("InvQty").Value, 0) = Me.Fields("InvQty").Value Then
            InvQty1.Value = Math.Round(Me.Fields("InvQty").Value, 0)
        Else
            If Math.Round(Me.Fields("InvQty").Value, 1) = Me.Fields("InvQty").Value Then
                InvQty1.Value = Math.Round(Me.Fields("InvQty").Value, 1)
            Else
                If Math.Round(Me.Fields("InvQty").Value, 2) = Me.Fields("InvQty").Value Then
                    InvQty1.Value = Math.Round(Me.Fields("InvQty").Value, 2)
                Else
                    InvQty1.Value = Math.Round(Me.Fields("InvQty").Value, 3)
                End If
            End If
        End If

        ' The source field is InventoryQty, and the result goes into the inventory-cost quantity
        ' box.
        If Math.Round(Me.Fields("InventoryQty").Value, 0) = Me.Fields("InventoryQty").Value Then
            InvCostQty1.Value = Math.Round(Me.Fields("InventoryQty").Value, 0)
        Else
            If Math.Round(Me.Fields("InventoryQty").Value, 1) = Me.Fields("InventoryQty").Value Then
                InvCostQty1.Value = Math.Round(Me.Fields("InventoryQty").Value, 1)
            Else
                If Math.Round(Me.Fields("InventoryQty").Value, 2) = Me.Fields("InventoryQty").Value Then
                    InvCostQty1.Value = Math.Round(Me.Fields("InventoryQty").Value, 2)
                Else
                    InvCostQty1.Value = Math.Round(Me.Fields("InventoryQty").Value, 3)
                End If
            End If
        End If

        ' PIQty feeds the remaining-quantity box, RemainQty1.
        If Math.Round(Me.Fields("PIQty").Value, 0) = Me.Fields("PIQty").Value Then
            RemainQty1.Value = Math.Round(Me.Fields("PIQty").Value, 0)
        Else
            If Math.Round(Me.Fields("PIQty").Value, 1) = Me.Fields("PIQty").Value Then
                RemainQty1.Value = Math.Round(Me.Fields("PIQty").Value, 1)
            Else
                If Math.Round(Me.Fields("PIQty").Value, 2) = Me.Fields("PIQty").Value Then
                    RemainQty1.Value = Math.Round(Me.Fields("PIQty").Value, 2)
                Else
                    RemainQty1.Value = Math.Round(Me.Fields("PIQty").Value, 3)
                End If
            End If
        End If

        ' QuProfit feeds the over-quantity box, OverQty1, using the same rounding ladder as the
        ' quantities.
        If Math.Round(Me.Fields("QuProfit").Value, 0) = Me.Fields("QuProfit").Value Then
            OverQty1.Value = Math.Round(Me.Fields("QuProfit").Value, 0)
        Else
            If Math.Round(Me.Fields("QuProfit").Value, 1) = Me.Fields("QuProfit").Value Then
                OverQty1.Value = Math.Round(Me.Fields("QuProfit").Value, 1)
            Else
                If Math.Round(Me.Fields("QuProfit").Value, 2) = Me.Fields("QuProfit").Value Then
                    OverQty1.Value = Math.Round(Me.Fields("QuProfit").Value, 2)
                Else
                    OverQty1.Value = Math.Round(Me.Fields("QuProfit").Value, 3)
                End If
            End If
        End If

        ' Setting Text after Value makes the box print a dash in place of 0. A nonzero value keeps
        ' its formatted number.
        If QuoteQty1.Value = 0 Then
            QuoteQty1.Text = "-"
        End If
        ' The value boxes are not assigned in this handler. Their Value comes from their own field
        ' binding, so the check sees the row's bound amount.
        If QuoteValue1.Value = 0 Then
            QuoteValue1.Text = "-"
        End If

        If SoQty1.Value = 0 Then
            SoQty1.Text = "-"
        End If
        If SoValue1.Value = 0 Then
            SoValue1.Text = "-"
        End If

        If InvQty1.Value = 0 Then
            InvQty1.Text = "-"
        End If
        If InvValue1.Value = 0 Then
            InvValue1.Text = "-"
        End If

        If InvCostQty1.Value = 0 Then
            InvCostQty1.Text = "-"
        End If
        If InvCostValue1.Value = 0 Then
            InvCostValue1.Text = "-"
        End If

        If RemainQty1.Value = 0 Then
            RemainQty1.Text = "-"
        End If
        If RemainValue1.Value = 0 Then
            RemainValue1.Text = "-"
        End If

        If OverQty1.Value = 0 Then
            OverQty1.Text = "-"
        End If
        If OverValue1.Value = 0 Then
            OverValue1.Text = "-"
        End If
    End Sub


    ''' <summary>
    ''' Works in BeforePrint, not Format, so the group summary boxes hold their totals for the
    ''' finished group when they are tested for zero. Each zero total, quantity or value, prints as
    ''' a dash to match the detail rows.
    ''' </summary>
    Private Sub GroupFooterSection1_BeforePrint(sender As Object, e As EventArgs) Handles GroupFooterSection1.BeforePrint
        If SumofQuoteQty1.Value = 0 Then
            SumofQuoteQty1.Text = "-"
        End If
        If SumofQuoteValue1.Value = 0 Then
            SumofQuoteValue1.Text = "-"
        End If

        If SumofSoQty1.Value = 0 Then
            SumofSoQty1.Text = "-"
        End If
        If SumofSoValue1.Value = 0 Then
            SumofSoValue1.Text = "-"
        End If

        If SumofInvQty1.Value = 0 Then
            SumofInvQty1.Text = "-"
        End If
        If SumofInvValue1.Value = 0 Then
            SumofInvValue1.Text = "-"
        End If

        If SumInvCostQty1.Value = 0 Then
            SumInvCostQty1.Text = "-"
        End If
        If SumInvCostValue1.Value = 0 Then
            SumInvCostValue1.Text = "-"
        End If

        If SumofRemainQty1.Value = 0 Then
            SumofRemainQty1.Text = "-"
        End If
        If SumofRemainValue1.Value = 0 Then
            SumofRemainValue1.Text = "-"
        End If

        If SumofOverQty1.Value = 0 Then
            SumofOverQty1.Text = "-"
        End If
        If SumofOverValue1.Value = 0 Then
            SumofOverValue1.Text = "-"
        End If
    End Sub
    ''' <summary>
    ''' Applies the same dash rule to the second set of summary boxes, the ones whose names end in
    ''' 2. Their value formats were also set in ReportStart.
    ''' </summary>
    Private Sub Section4_BeforePrint(sender As Object, e As EventArgs) Handles Section4.BeforePrint
        If SumofQuoteQty2.Value = 0 Then
            SumofQuoteQty2.Text = "-"
        End If
        If SumofQuoteValue2.Value = 0 Then
            SumofQuoteValue2.Text = "-"
        End If

        If SumofSoQty2.Value = 0 Then
            SumofSoQty2.Text = "-"
        End If
        If SumofSoValue2.Value = 0 Then
            SumofSoValue2.Text = "-"
        End If

        If SumofInvQty2.Value = 0 Then
            SumofInvQty2.Text = "-"
        End If
        If SumofInvValue2.Value = 0 Then
            SumofInvValue2.Text = "-"
        End If

        If SumInvCostQty2.Value = 0 Then
            SumInvCostQty2.Text = "-"
        End If
        If SumInvCostValue2.Value = 0 Then
            SumInvCostValue2.Text = "-"
        End If

        If SumofRemainQty2.Value = 0 Then
            SumofRemainQty2.Text = "-"
        End If
        If SumofRemainValue2.Value = 0 Then
            SumofRemainValue2.Text = "-"
        End If
        ' Over quantity and value close the list, matching the six column pairs used in the rows
        ' and the group footer.
        If SumofOverQty2.Value = 0 Then
            SumofOverQty2.Text = "-"
        End If
        If SumofOverValue2.Value = 0 Then
            SumofOverValue2.Text = "-"
        End If
    End Sub
    ''' <summary>
    ''' When the check box is set, the header above the cost column reads "COS (Issues &amp; Adj)".
    ''' Otherwise Label13 keeps whatever text the designer gave it. Nothing here resets the label,
    ''' so the text stays changed once it is set.
    ''' </summary>
    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format
        If chkExcludeCOG.Value Then
            Label13.Text = "COS (Issues & Adj)"
        End If
    End Sub
End Class
End Namespace
