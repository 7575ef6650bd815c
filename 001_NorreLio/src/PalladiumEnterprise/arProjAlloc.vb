' Formats a project allocation report through its event handlers. At report start, currency fields
' get their decimal format from PL_CurrencyDecimal. The title line shows the StartDate and
' FinishDate parameters, and each group header shows the project number and name. Detail rows trim
' quantity decimals and print a Y/N flag, and zero amounts in rows and group footers print as "-".
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arProjAlloc

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        Me.Text16.Text = Me.Fields("ProjectNumber").Value + " - " + Me.Fields("ProjectName").Value
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Picks the fewest decimals (0 to 3) that still match the value exactly. For example, 2.5
        ' fails at 0 digits, because Math.Round gives 2, and passes at 1. A value of 1.23456 falls
        ' through to 3 digits and shows as 1.235.
        If Math.Round(Me.Fields("Quantity").Value, 0) = Me.Fields("Quantity").Value Then
            Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 0)
        ElseIf Math.Round(Me.Fields("Quantity").Value, 1) = Me.Fields("Quantity").Value Then
            Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 1)
        ElseIf Math.Round(Me.Fields("Quantity").Value, 2) = Me.Fields("Quantity").Value Then
            Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 2)
        Else
            Me.Quantity1.Value = Math.Round(Me.Fields("Quantity").Value, 3)
        End If
        ' Any Converted value other than False shows as "Y".
        If Me.Fields("Converted").Value = False Then
            Me.Converted1.Text = "N"
        Else
            Me.Converted1.Text = "Y"
        End If
        ' The dash replaces the formatted text, so a zero amount prints as "-" instead of 0 or
        ' 0.00.
        If Me.Quantity1.Value = 0 Then
            Me.Quantity1.Text = "-"
        End If
        If Me.Each1.Value = 0 Then
            Me.Each1.Text = "-"
        End If
        If Me.Total1.Value = 0 Then
            Me.Total1.Text = "-"
        End If
    End Sub

    Private Sub arProjAlloc_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' Only the value 2 gives two decimals; any other setting gives whole numbers.
        If PL_CurrencyDecimal = 2 Then
            SumofEach2.OutputFormat = "#,##0.00"
            SumofTotal2.OutputFormat = "#,##0.00"
            Each1.OutputFormat = "#,##0.00"
            Total1.OutputFormat = "#,##0.00"
        Else
            SumofEach2.OutputFormat = "#,##0"
            SumofTotal2.OutputFormat = "#,##0"
            Each1.OutputFormat = "#,##0"
            Total1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub GroupFooterSection2_BeforePrint(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.BeforePrint
        ' Group totals follow the same rule as detail rows: a zero sum prints as "-".
        If Me.SumofQuantity2.Value = 0 Then
            Me.SumofQuantity2.Text = "-"
        End If
        If Me.SumofEach2.Value = 0 Then
            Me.SumofEach2.Text = "-"
        End If
        If Me.SumofTotal2.Value = 0 Then
            Me.SumofTotal2.Text = "-"
        End If
    End Sub

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format
        Me.Text13.Text = "Projects Allocation Report " & Me.Parameters("StartDate").Value & " to " & Me.Parameters("FinishDate").Value
    End Sub
End Class
End Namespace
