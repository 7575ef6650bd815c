' Builds a depreciation report for one depreciation date, with a subreport under each asset-type
' group. When the report starts, the subreport is bound to a copy of the report's own dataset. As
' each group header formats, the group's asset type and the public date are used to query that
' type's depreciation history on that date, along with the company depreciation method options.
' Those rows are merged into a fresh subreport instance, so each group shows only its own assets.
Imports System.Data.SqlClient
Imports Palladium.Common.Shared

Namespace Palladium.Reports
Partial Public Class arAssetDepreciationOnDate
    Dim srAssDec As arAssetDepreciationOnDateSR
    ''' <summary>
    ''' Must be set before the report runs, because both group-header queries filter depreciation
    ''' history on exactly this value.
    ''' </summary>
    Public dtDepreciateDate As DateTime

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arAssetDepreciationOnDate_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' This first subreport comes from the report's bound dataset; each group header later
        ' replaces it.
        srAssDec = New arAssetDepreciationOnDateSR
        srAssDec.DsAssets1.Merge(DsAssetDepreciation1)
        Subreport1.Report = srAssDec

    End Sub

    Private Sub Section3_DetailSection1_Format(sender As Object, e As EventArgs) Handles Section3_DetailSection1.Format

    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format

        Dim sSQL As String
        Dim strConnString As String
        Dim sqlConn As SqlConnection
        Dim sGroupName1 As String = ""

        strConnString = PL_CurrentConnectionString
        sqlConn = New SqlConnection(strConnString)

        If sqlConn.State <> ConnectionState.Open Then
            sqlConn.Open()
        End If

        sGroupName1 = CType(Fields("strAssetType").Value, String)
        Dim fds As New dsAssetDepreciation
        Dim sqlCmd As New SqlClient.SqlCommand
        sqlCmd.CommandTimeout = PL_ReportTimeout
        sqlCmd.Connection = sqlConn

        ' Yields one row per asset, not per type, for assets with history on the date; the blank
        ' and zero columns only pad the rows to the tblAssets table shape.
        sSQL = "SELECT RTRIM(tblAssets.strAssetTypeCode) + ' - ' + tblAssetTypes.strDescription AS strAssetType," &
               " '' as strAssetCode,'' as strAssetDesc, 0 as decQuantity, NULL as dteDepreciateFrom, 0.0 as decPurchasePrice," &
               " 0.0 as decSalvageValue,  0.0 as decReplacementValue" &
               " FROM tblAssets INNER JOIN tblAssetTypes ON tblAssets.strAssetTypeCode = tblAssetTypes.strCode" &
               " WHERE tblAssets.strAssetCode IN (SELECT strAssetCode FROM tblDepreciationHistory WHERE tblDepreciationHistory.dteDepreciationDate=@SQDepreciateDate)" &
               " ORDER BY strAssetType"
        sqlCmd.CommandText = sSQL

        sqlCmd.Parameters.AddWithValue("@SQDepreciateDate", dtDepreciateDate)

        Dim sdaAssetTypes As New SqlClient.SqlDataAdapter(sqlCmd)
        sdaAssetTypes.Fill(fds.tblAssets)

        Dim sqlCmd1 As New SqlClient.SqlCommand
        sqlCmd1.CommandTimeout = PL_ReportTimeout
        sqlCmd1.Connection = sqlConn

        sSQL = "SELECT *, (SELECT strAssetDesc FROM tblAssets WHERE tblAssets.strAssetCode = tblDepreciationHistory.strAssetCode) AS strAsetDesc " &
               " FROM tblDepreciationHistory inner join tblAssets on tblDepreciationHistory.strAssetCode=tblAssets.strAssetCode and tblAssets.strAssetTypeCode=@SQstrAssetTypeCode" &
               " WHERE tblDepreciationHistory.dteDepreciationDate=@SQDepreciateDate " &
               " ORDER BY tblDepreciationHistory.strAssetCode"
        sqlCmd1.CommandText = sSQL

        sqlCmd1.Parameters.AddWithValue("@SQDepreciateDate", dtDepreciateDate)
        ' The group value is split at the first dash, so "VEH - Vehicles" gives "VEH " with its
        ' trailing space, and a type code that itself contains a dash would be cut short.
        sqlCmd1.Parameters.AddWithValue("@SQstrAssetTypeCode", Fields("strAssetType").Value.ToString.Split(CChar("-"))(0))

        Dim sdaDepreciationHistory As New SqlClient.SqlDataAdapter(sqlCmd1)
        sdaDepreciationHistory.Fill(fds.tblDepreciationHistory)

        'Load the Options from the table to determine which reports to show in depending on the option selected
        Dim cmd1 As SqlCommand
        Dim sdap2 As SqlDataAdapter

        cmd1 = New SqlCommand("SELECT strDepreciationMethod1, strDepreciationMethod2, strDepreciationMethod3, strDepreciationMethod4, strDepreciationMethod5 FROM tblCoOptsN", sqlConn)
        sdap2 = New SqlDataAdapter(cmd1)
        sdap2.Fill(fds.tblCoOptsN)
        sqlConn.Dispose()

        ' A new subreport is made for each group so that earlier groups' rows don't carry over.
        srAssDec = New arAssetDepreciationOnDateSR
        srAssDec.DsAssets1.Merge(fds)
        Subreport1.Report = srAssDec

    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format

    End Sub

End Class
End Namespace
