' Formats a tax detail report. At report start it picks two-decimal or whole-number formats for
' the amount fields and their sums. Each group header is labeled by type, and each detail row gets
' a hyperlink when its total is nonzero.
Namespace NorreLio.PalladiumEnterprise
Public Class arTaxDetailInv

    Private Sub arTaxDetailInv_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only exactly 2 gives decimals; any other value, including 0, gives whole numbers.
        If DecimalPlaces.Value = 2 Then
            AmtSubToTax1.OutputFormat = "#,##0.00"
            TaxAmount1.OutputFormat = "#,##0.00"
            Total1.OutputFormat = "#,##0.00"
            SumofAmtSubToTax1.OutputFormat = "#,##0.00"
            SumofTaxAmount1.OutputFormat = "#,##0.00"
            SumofTotal1.OutputFormat = "#,##0.00"
        Else
            AmtSubToTax1.OutputFormat = "#,##0"
            TaxAmount1.OutputFormat = "#,##0"
            Total1.OutputFormat = "#,##0"
            SumofAmtSubToTax1.OutputFormat = "#,##0"
            SumofTaxAmount1.OutputFormat = "#,##0"
            SumofTotal1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Only type 2 is labeled purchases; every other type shows as sales.
        If Me.Fields("Type").Value = 2 Then
            GroupNameType1.Text = "Purchases/ Input"
        Else
            GroupNameType1.Text = "Sales/ Output"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        If Total1.Value <> 0 Then
            ' The link joins document and module with a semicolon: document 100 and module 3 give
            ' "100;3".
            Total1.HyperLink = CStr(Me.Fields("Document").Value & ";" & Fields("Module").Value.ToString())
        Else
            ' This clears any link left on the control by an earlier row.
            Total1.HyperLink = Nothing
        End If
    End Sub
End Class
End Namespace
