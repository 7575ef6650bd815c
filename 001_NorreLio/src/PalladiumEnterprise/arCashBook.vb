' Formats a sectioned cash-book report. At report start it picks two-decimal or whole-number
' display for the amount, tax and total boxes from DecimalPlaces. As each group header formats, a
' group whose DebitCredit field is BalanceForward has its header, footer and detail section
' hidden. Each detail row then hides a placeholder date and a zero journal, turns the numeric
' EntryType into a label, and gives Amount1 a hyperlink built from the type and source.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Partial Public Class arCashBook
    Inherits GrapeCity.ActiveReports.SectionReport

    Private Sub arCashBook_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Any value other than 2, such as 0 or 3, falls back to the whole-number format.
        If DecimalPlaces.Value = 2 Then
            Amount1.OutputFormat = "#,##0.00"
            Tax1.OutputFormat = "#,##0.00"
            AmountExcl1.OutputFormat = "#,##0.00"
            SumofAmountExcl1.OutputFormat = "#,##0.00"
            SumofTax1.OutputFormat = "#,##0.00"
            SumofAmount1.OutputFormat = "#,##0.00"
            SumofAmount2.OutputFormat = "#,##0.00"
            Amount2.OutputFormat = "#,##0.00"
        Else
            Amount1.OutputFormat = "#,##0"
            Tax1.OutputFormat = "#,##0"
            AmountExcl1.OutputFormat = "#,##0"
            SumofAmountExcl1.OutputFormat = "#,##0"
            SumofTax1.OutputFormat = "#,##0"
            SumofAmount1.OutputFormat = "#,##0"
            SumofAmount2.OutputFormat = "#,##0"
            Amount2.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format
        ' The header also sets the footer and Section3, so the else branch must turn all three
        ' back on, or a balance-forward group would leave the groups after it hidden.
        If Me.Fields("DebitCredit").Value = "BalanceForward" Then
            GroupHeaderSection2.Visible = False
            GroupFooterSection2.Visible = False
            Section3.Visible = False
        Else
            GroupHeaderSection2.Visible = True
            GroupFooterSection2.Visible = True
            Section3.Visible = True
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' The date 1999/01/01 marks a row with no real date, so its text box is hidden.
        If Me.Fields("Date").Value = "1999/01/01" Then
            Date1.Visible = False
        Else
            Date1.Visible = True
        End If

        If Me.Fields("Journal").Value = 0 Then
            Journal1.Visible = False
        Else
            Journal1.Visible = True
        End If

        If Me.Fields("EntryType").Value = 0 Then
            EntryType1.Text = "Journal Entry"
            EntryType1.Visible = True
        ElseIf Me.Fields("EntryType").Value = 1 Then
            ' Type 1 rows whose Source begins with CN are credit notes and all others are sales
            ' invoices.
            If Me.Fields("Source").Value.ToString.Substring(0, 2) = "CN" Then
                EntryType1.Text = "Credit Note"
            Else
                EntryType1.Text = "Sales Invoice"
            End If
            EntryType1.Visible = True
        ElseIf Me.Fields("EntryType").Value = 2 Then
            EntryType1.Text = "Purchase Invoice"
            EntryType1.Visible = True
        ElseIf Me.Fields("EntryType").Value = 3 Then
            EntryType1.Text = "Inventory Adjustment"
            EntryType1.Visible = True
        ElseIf Me.Fields("EntryType").Value = 4 Then
            EntryType1.Text = "Bank Reconciliation"
            EntryType1.Visible = True
        ElseIf Me.Fields("EntryType").Value = 5 And Me.Fields("Amount").Value = 0 Then
            EntryType1.Text = "Allocations"
            EntryType1.Visible = True
        ElseIf Me.Fields("EntryType").Value = 5 Then
            EntryType1.Text = "Receipts"
            EntryType1.Visible = True
        ElseIf Me.Fields("EntryType").Value = 6 Then
            EntryType1.Text = "Payments"
            EntryType1.Visible = True
        ElseIf Me.Fields("EntryType").Value = 8 Then
            EntryType1.Text = "Receipts & Payments Journal"
            EntryType1.Visible = True
        Else
            EntryType1.Text = "Unknown"
            EntryType1.Visible = False
        End If

        ' For example, EntryType 2 with Source PI100 gives the link "2;PI100". Clearing the link
        ' to Nothing matters because the same text box is reused for every row.
        If Me.Fields("EntryType").Value <> 4 And EntryType1.Text <> "Unknown" And Me.Fields("DebitCredit").Value <> "BalanceForward" And Me.Fields("Source").Value <> "Bank Transfer" Then
            Amount1.HyperLink = Me.Fields("EntryType").Value.ToString + ";" + Me.Fields("Source").Value
        Else
            Amount1.HyperLink = Nothing
        End If

    End Sub

End Class
End Namespace
