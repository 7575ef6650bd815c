' For each detail row, the handler builds a fresh dataset for that row's asset and hands it to a
' new subreport instance. The dataset holds three tables: the assets returned by strAssetsQuery,
' the asset's depreciation history within the report date range, and the depreciation method
' settings. Before the report runs, callers must set strAssetsQuery, sqlParamCollection,
' rptStartDate and rptEndDate.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class arAssetDepreciation

    Dim srAssDec As arAssetDepreciationSR
    Public strAssetsQuery, strDepreciationQuery As String
    Public rptStartDate As Date
    Public rptEndDate As Date
    Public sqlParamCollection As SqlParameterCollection

    Private Sub Section3_DetailSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3_DetailSection1.Format

        Dim strAssetCode As String = Me.Fields("strAssetCode").Value

        'Populate the datasource
        Dim dsDepN As New dsAssetDepreciation

        ' The shared connection is opened only when needed and stays open, so later detail rows
        ' reuse it.
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        Dim cmdDepN As New SqlClient.SqlCommand
        With cmdDepN
            .CommandTimeout = PL_ReportTimeout
            .Connection = cn
            .CommandText = Me.strAssetsQuery
            .Parameters.Clear()
            ' Each parameter is copied by name and value because a SqlParameter cannot belong to
            ' two collections at once.
            For Each param As SqlParameter In Me.sqlParamCollection
                .Parameters.AddWithValue(param.ParameterName, param.Value)
            Next
        End With

        Dim daDepN As New SqlClient.SqlDataAdapter(cmdDepN)
        daDepN.Fill(dsDepN.tblAssets)

        Dim cmdDep As New SqlClient.SqlCommand
        cmdDep.CommandTimeout = PL_ReportTimeout
        cmdDep.Connection = cn
        ' BETWEEN includes both end dates, and rows are sorted by date for the subreport.
        cmdDep.CommandText = "SELECT * FROM tblDepreciationHistory where dteDepreciationDate BETWEEN @SQStart AND @SQEnd and strAssetCode=@SQstrAssetCode  ORDER BY dteDepreciationDate"

        cmdDep.Parameters.AddWithValue("@SQStart", Me.rptStartDate)
        cmdDep.Parameters.AddWithValue("@SQEnd", Me.rptEndDate)
        cmdDep.Parameters.AddWithValue("@SQstrAssetCode", Me.Fields("strAssetCode").Value)

        Dim daDep As New SqlClient.SqlDataAdapter(cmdDep)
        daDep.Fill(dsDepN.tblDepreciationHistory)

        Dim cmdCoSettings As New SqlClient.SqlCommand("SELECT strDepreciationMethod1, strDepreciationMethod2, strDepreciationMethod3, strDepreciationMethod4, strDepreciationMethod5 FROM tblCoOptsN", cn)
        Dim daCoSettings As New SqlClient.SqlDataAdapter(cmdCoSettings)
        daCoSettings.Fill(dsDepN.tblCoOptsN)

        ' A new subreport is created per row so that one asset's data never carries over to the
        ' next.
        srAssDec = New arAssetDepreciationSR
        srAssDec.DsAssets1.Merge(dsDepN)

        Me.Subreport1.Report = srAssDec
    End Sub


End Class
End Namespace
