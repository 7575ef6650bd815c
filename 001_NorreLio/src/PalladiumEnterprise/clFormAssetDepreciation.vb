' Builds and shows the asset depreciation report for one depreciation date. Three queries fill a
' typed dataset: one row per asset with history on that date, labelled with its asset type; the
' history rows themselves; and the five depreciation method names from tblCoOptsN. The dataset is
' merged into the report, which is then either previewed in a modal viewer or run and printed
' directly. Any failure, including an empty result, is shown in an error dialog and not rethrown.
Imports Palladium.Views
Imports NorreLio.Palladium.Common.Settings
Imports GrapeCity.ActiveReports
Namespace NorreLio.PalladiumEnterprise
Public Class clFormAssetDepreciation

    Public Sub New(ByVal DepreciationDate As DateTime, ByRef OwnerForm As Form, ByVal bPreview As Boolean)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cr As New crAssetDepreciation
            Dim arAsset As New arAssetDepreciationOnDate
            Dim arSR As New arAssetDepreciationOnDateSR
            Dim vw As New frmCrystalViewer
            Dim ds As New dsAssetDepreciation()
            Dim aComm As New SqlClient.SqlCommand
            aComm.CommandTimeout = PL_ReportTimeout
            aComm.Connection = cn
            ' Only the asset type label is real data; the other columns are constant placeholders
            ' so the rows fit tblAssets in the dataset. An asset type therefore appears once per
            ' depreciated asset of that type.
            Dim CommText As String = "SELECT RTRIM(tblAssets.strAssetTypeCode) + ' - ' + tblAssetTypes.strDescription AS strAssetType, " &
                "'' as strAssetCode,'' as strAssetDesc, 0 as decQuantity, NULL as dteDepreciateFrom, 0.0 as decPurchasePrice, 0.0 as decSalvageValue,  0.0 as decReplacementValue " &
                "FROM tblAssets INNER JOIN tblAssetTypes ON tblAssets.strAssetTypeCode = tblAssetTypes.strCode " &
                "WHERE tblAssets.strAssetCode IN (SELECT strAssetCode FROM tblDepreciationHistory WHERE tblDepreciationHistory.dteDepreciationDate=@SQDepreciateDate) " &
                "ORDER BY strAssetType"
            aComm.CommandText = CommText
            aComm.Parameters.AddWithValue("@SQDepreciateDate", DepreciationDate)
            Dim da As New SqlClient.SqlDataAdapter(aComm)
            da.Fill(ds.tblAssets)

            Dim aComm1 As New SqlClient.SqlCommand
            aComm1.CommandTimeout = PL_ReportTimeout
            aComm1.Connection = cn
            CommText = "SELECT *, (SELECT strAssetDesc FROM tblAssets WHERE tblAssets.strAssetCode = tblDepreciationHistory.strAssetCode) AS strAsetDesc FROM tblDepreciationHistory WHERE tblDepreciationHistory.dteDepreciationDate=@SQDepreciateDate ORDER BY tblDepreciationHistory.strAssetCode"
            aComm1.CommandText = CommText
            aComm1.Parameters.AddWithValue("@SQDepreciateDate", DepreciationDate)
            Dim da1 As New SqlClient.SqlDataAdapter(aComm1)
            da1.Fill(ds.tblDepreciationHistory)

            Dim aCommDM As New SqlClient.SqlCommand("SELECT strDepreciationMethod1, strDepreciationMethod2, strDepreciationMethod3, strDepreciationMethod4, strDepreciationMethod5 FROM tblCoOptsN", cn)
            Dim daDM As New SqlClient.SqlDataAdapter(aCommDM)
            daDM.Fill(ds.tblCoOptsN)


            ' Only tblAssets is checked: it is empty when no history row for the date matches a
            ' known asset.
            If ds.tblAssets.Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            arAsset.DsAssetDepreciation1.Merge(ds)
            arAsset.CoName.Value = mSysVariables.PL_CurrentCompanyName
            arAsset.ReportFooter.value = PL_ReportFooter
            arAsset.StartDate.Value = CStr(DepreciationDate)
            arAsset.dtDepreciateDate = DepreciationDate
            vw.Viewer1.LoadDocument(arAsset)
            vw.Text = "Assets Depreciation"
            ' Preview leaves generation to the viewer; the print path runs the report first so its
            ' Document exists before printing.
            If bPreview Then
                vw.ShowDialog(OwnerForm)
            Else
                arAsset.Run(False)
                PrintExtension.Print(arAsset.Document, False, False, False)
            End If
            vw.Dispose()

        Catch ex As Exception
            ErrorDialog.Show(ex, OwnerForm, False)
        End Try
    End Sub
End Class
End Namespace
