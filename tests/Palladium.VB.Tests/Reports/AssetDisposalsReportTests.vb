' 001's asset disposals report (frmRptAssetDisposals with frmRptAssetDisposalsSetup): the setup's OK
' lists the assets disposed of in the period under their asset type, with the disposal method and
' each asset's accumulated depreciation from its history, against a CreateDB company on the SQL
' Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' Builds a company with three vehicles: CAR1 disposed of on 10 March 2026, VAN1 never disposed
    ''' of, and TRK1 disposed of on 30 June 2025. It runs the disposals setup for March 2026 and
    ''' checks that the report's data set holds just CAR1's row. That row carries the type as code
    ''' and description, the disposal method's description, and CAR1's depreciation history summed.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class AssetDisposalsReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ThePeriodsDisposalsCarryTheirMethodAndAccumulatedDepreciation()
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            Dim strConnection As String = server.CreateCompany(
                "INSERT INTO tblAssetTypes (strCode, strDescription) VALUES ('VEH', 'Vehicles')",
                "INSERT INTO tblDisposalMethods (strCode, strDescription) VALUES ('SALE', 'Sold')",
                "INSERT INTO tblAssets (strAssetCode, strAssetDesc, strAssetTypeCode, decQuantity, decPurchasePrice, dteDisposalDate, strDisposalCode, decDisposalAmount, decProfitOrLossOnSale, bitInactive) VALUES " &
                "('CAR1', 'Car', 'VEH', 1, 20000, '2026-03-10', 'SALE', 5000, 500, 0), ('VAN1', 'Van', 'VEH', 1, 15000, NULL, NULL, 0, 0, 0), ('TRK1', 'Truck', 'VEH', 1, 30000, '2025-06-30', 'SALE', 9000, 0, 0)",
                "INSERT INTO tblDepreciationHistory (strAssetCode, dteDepreciationDate, decOtherValue1) VALUES ('CAR1', '2026-01-31', 100), ('CAR1', '2026-02-28', 200), ('VAN1', '2026-02-28', 70)")
            ' The shared connection string and connection both point at the new company before the
            ' viewer runs the setup.
            mSysVariables.PL_CurrentConnectionString = strConnection
            mSystemVariables.cn = New SqlConnection(strConnection)

            Using frm As New frmRptAssetDisposals
                ViewerPlay.ShowViewer(Of frmRptAssetDisposalsSetup)(frm,
                    Sub(setup)
                        ' March 2026 takes in CAR1's disposal but not TRK1's of June 2025, and
                        ' VAN1 has no disposal date.
                        setup.dtpStart.Value = #3/1/2026#
                        setup.dtpFinish.Value = #3/31/2026#
                    End Sub)

                Dim rows = ReportSetupRun.Field(Of arAssetDisposals)(frm, "aReport").DsAssetDisposals1.Tables("tblAssets").Rows.Cast(Of DataRow)().ToList()
                ' The accumulated depreciation of 300 is CAR1's 100 and 200; VAN1's 70 belongs to
                ' another asset.
                Assert.Equal({"VEH - Vehicles|CAR1|Car|20000|Sold|5000|500|300"},
                             rows.Select(Function(r) String.Join("|", r("strAssetType"), r("strAssetCode"), r("strAssetDesc"), CDec(r("decPurchasePrice")).ToString("0"), r("strDisposalDesc"), CDec(r("decDisposalAmount")).ToString("0"), CDec(r("decProfit")).ToString("0"), CDec(r("decAccumulatedDepreciation")).ToString("0"))).ToArray())
            End Using
        End Sub

    End Class

End Namespace
