' For each detail row, the rows of the shared DsAssetEfficiency1 that match the current
' strAssetCode are copied into a fresh dsAssetEfficiency. That copy becomes the data of a new
' arAssetEfficiencySR shown in Subreport1, so each asset's subreport sees only its own rows.
Imports NorreLio.ObberenEnterprise
Imports NorreLio.PalladiumEnterprise.ObberenControls
Namespace NorreLio.PalladiumEnterprise
Public Class arAssetEfficiency
    Dim srEffic As New arAssetEfficiencySR
    Private Sub arAssetEfficiency_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Dim decs As String = mSystemVariables.PL_CurrencyDecimal

    End Sub

    Private Sub Section3_DetailSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3_DetailSection1.Format

        Dim rptDs As New dsAssetEfficiency()
        ' A new subreport instance is built on every Format, so no instance is shared between
        ' details.
        srEffic = New arAssetEfficiencySR()
        srEffic.AssetCode.Value = Fields("strAssetCode").Value
        Dim strSelect As String
        ' Apostrophes are doubled so a code such as O'Brien becomes 'O''Brien', a valid
        ' DataTable.Select literal.
        strSelect = "strAssetCode = '" & srEffic.AssetCode.Value.ToString.Replace("'", "''") & "'"


        Dim foundRows() As DataRow
        Dim foundRowsAsset As DataRow()
        foundRows = DsAssetEfficiency1.tblAssetEfficiency.Select(strSelect)
        foundRowsAsset = DsAssetEfficiency1.tblAssets.Select(strSelect)
        strAssetCode1.Visible = False
        strAssetDesc1.Visible = False
        For Each rowFound As DataRow In foundRowsAsset
            ' ImportRow copies each matching row into rptDs, leaving the shared dataset unchanged.
            rptDs.tblAssets.ImportRow(rowFound)

        Next
        For Each rowFound As DataRow In foundRows
            rptDs.tblAssetEfficiency.ImportRow(rowFound)

        Next

        If (srEffic.DsAssetEfficiency1 Is Nothing) Then
            srEffic.DsAssetEfficiency1 = New dsAssetEfficiency()
        End If
        ' Clearing before Merge leaves only this asset's rows in the subreport dataset.
        srEffic.DsAssetEfficiency1.Clear()
        srEffic.DsAssetEfficiency1.Merge(rptDs)
        srEffic.DataSource = rptDs
        srEffic.ds = rptDs
        Subreport1.Report = srEffic


    End Sub
End Class
End Namespace
