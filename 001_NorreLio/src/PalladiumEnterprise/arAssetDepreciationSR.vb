' Sets up the asset depreciation report as it starts. Five value boxes get a number format from
' the system's currency decimal setting, and five depreciation method labels are filled from the
' first options row of the report's dataset.
Namespace NorreLio.PalladiumEnterprise
Public Class arAssetDepreciationSR

    Private Sub arAssetDepreciationSR_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        'These formats are for Reports.net, which doesn't respond to the currency settings of the operating system
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            Me.txtdecOtherValue11.OutputFormat = "#,##0.00"
            Me.txtdecOtherValue21.OutputFormat = "#,##0.00"
            Me.txtdecOtherValue31.OutputFormat = "#,##0.00"
            Me.txtdecOtherValue41.OutputFormat = "#,##0.00"
            Me.txtdecOtherValue51.OutputFormat = "#,##0.00"
        Else
            Me.txtdecOtherValue11.OutputFormat = "#,##0"
            Me.txtdecOtherValue21.OutputFormat = "#,##0"
            Me.txtdecOtherValue31.OutputFormat = "#,##0"
            Me.txtdecOtherValue41.OutputFormat = "#,##0"
            Me.txtdecOtherValue51.OutputFormat = "#,##0"
        End If

        Dim dsAssets As dsAssets

        ' The data source must be a dsAssets before the report starts, or this cast throws.
        dsAssets = CType(Me.DataSource, dsAssets)
        ' With no options row, the labels keep their designed text.
        If dsAssets.tblCoOptsN.Rows.Count > 0 Then
            ' Columns 0 to 4 fill labels 1 to 5 in order; a null cell throws on conversion.
            Me.lblDepreciationMethod1.Text = CType(dsAssets.tblCoOptsN.Rows(0).Item(0), String)
            Me.lblDepreciationMethod2.Text = CType(dsAssets.tblCoOptsN.Rows(0).Item(1), String)
            Me.lblDepreciationMethod3.Text = CType(dsAssets.tblCoOptsN.Rows(0).Item(2), String)
            Me.lblDepreciationMethod4.Text = CType(dsAssets.tblCoOptsN.Rows(0).Item(3), String)
            Me.lblDepreciationMethod5.Text = CType(dsAssets.tblCoOptsN.Rows(0).Item(4), String)

        End If
    End Sub

End Class
End Namespace
