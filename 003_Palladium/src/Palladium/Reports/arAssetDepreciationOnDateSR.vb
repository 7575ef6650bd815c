' When the report starts, this sets the number format on ten value text boxes from the configured
' currency decimals, then fills five depreciation-method labels from the first row of the bound
' data set's tblCoOptsN table.
Imports Palladium.Common.Shared

Namespace Palladium.Reports
Public Class arAssetDepreciationOnDateSR
    Private Sub arAssetDepreciationOnDateSR_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart
        ' Only a setting of exactly 2 gives two decimals, so 1234.56 shows as "1,234.56"; any
        ' other setting gets the whole-number pattern.
        If SystemVariables.PL_CurrencyDecimal = 2 Then
            txtdecOtherValue11.OutputFormat = "#,##0.00"
            txtdecOtherValue21.OutputFormat = "#,##0.00"
            txtdecOtherValue31.OutputFormat = "#,##0.00"
            txtdecOtherValue41.OutputFormat = "#,##0.00"
            txtdecOtherValue51.OutputFormat = "#,##0.00"
            txtDecOtherVal1.OutputFormat = "#,##0.00"
            txtDecOtherVal2.OutputFormat = "#,##0.00"
            txtDecOtherVal3.OutputFormat = "#,##0.00"
            txtDecOtherVal4.OutputFormat = "#,##0.00"
            txtDecOtherVal5.OutputFormat = "#,##0.00"
        Else
            txtdecOtherValue11.OutputFormat = "#,##0"
            txtdecOtherValue21.OutputFormat = "#,##0"
            txtdecOtherValue31.OutputFormat = "#,##0"
            txtdecOtherValue41.OutputFormat = "#,##0"
            txtdecOtherValue51.OutputFormat = "#,##0"
            txtDecOtherVal1.OutputFormat = "#,##0"
            txtDecOtherVal2.OutputFormat = "#,##0"
            txtDecOtherVal3.OutputFormat = "#,##0"
            txtDecOtherVal4.OutputFormat = "#,##0"
            txtDecOtherVal5.OutputFormat = "#,##0"
        End If

        ' The report's DataSource has to be a dsAssets for this conversion to succeed.
        Dim objDataSet As dsAssets = DataSource
        ' If the table is empty, the labels keep their designer text.
        If objDataSet.tblCoOptsN.Rows.Count > 0 Then
            ' Columns are read by position, so the column order in tblCoOptsN decides which label
            ' shows which method.
            lblDepreciationMethod1.Text = objDataSet.tblCoOptsN.Rows(0).Item(0)
            lblDepreciationMethod2.Text = objDataSet.tblCoOptsN.Rows(0).Item(1)
            lblDepreciationMethod3.Text = objDataSet.tblCoOptsN.Rows(0).Item(2)
            lblDepreciationMethod4.Text = objDataSet.tblCoOptsN.Rows(0).Item(3)
            lblDepreciationMethod5.Text = objDataSet.tblCoOptsN.Rows(0).Item(4)
        End If
    End Sub
End Class
End Namespace
