' 001's asset listing by location (frmRptAssetListing with frmRptAssetListingSetup) and asset
' purchases (frmRptAssetPurchases with frmRptAssetPurchasesSetup): the setup's OK runs each report's
' SQL against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class AssetReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        Private Function CreateCompany() As SqlConnection
            Return New SqlConnection(server.CreateCompany(
                "INSERT INTO tblAssetTypes (strCode, strDescription) VALUES ('VEH', 'Vehicles')",
                "INSERT INTO tblVendors (strVendName, strVendDesc) VALUES ('V1', 'Motors Ltd')",
                "INSERT INTO tblAssets (strAssetCode, strAssetDesc, strAssetTypeCode, decQuantity, dtePurchaseDate, decPurchasePrice, strVendNumber, strSerialNumber, bitInactive) VALUES " &
                "('CAR1', 'Car', 'VEH', 1, '2026-03-02', 25000, 'V1', 'SN1', 0), ('VAN1', 'Van', 'VEH', 1, '2025-11-20', 30000, 'V1', 'SN2', 0)",
                "INSERT INTO tblAssetLocation (lngID, strAssetCode, strBuilding, strFloor, strRoom) VALUES (1, 'CAR1', 'Main', 'Ground', 'Yard'), (2, 'CAR1', 'Depot', NULL, 'Bay 2')"))
        End Function

        <Fact>
        Public Sub ListingShowsEachAssetAtItsLatestLocationSortedByLocation()
            mSystemVariables.cn = CreateCompany()

            Using frm As New frmRptAssetListing
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptAssetListingSetup)(frm, Sub(setup) Exit Sub))

                Dim rows = ReportSetupRun.Field(Of arAssetListing)(frm, "aReport").DsAssetListing1.Tables("tblAssetByLocation").Rows.Cast(Of DataRow)().ToList()
                Assert.Equal({"VAN1||VEH - Vehicles", "CAR1|Depot, Bay 2|VEH - Vehicles"}, rows.Select(Function(r) String.Join("|", r("strAssetCode"), r("strLocation"), r("strAssetType"))).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub PurchasesListTheAssetsBoughtInThePeriodWithTheirVendor()
            mSysVariables.dteSessionDate = #3/15/2026#
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSystemVariables.cn = CreateCompany()

            Using frm As New frmRptAssetPurchases
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptAssetPurchasesSetup)(frm, Sub(setup) setup.dtpStart.Value = #1/1/2026#))

                Dim rows = ReportSetupRun.Field(Of arAssetPurchases)(frm, "aReport").DsAssetPurchases1.Tables("tblAssets").Rows.Cast(Of DataRow)().ToList()
                Assert.Equal({"CAR1|Motors Ltd|25000"}, rows.Select(Function(r) String.Join("|", r("strAssetCode"), r("strVendDesc"), CDec(r("decPurchasePrice")).ToString("0"))).ToArray())
            End Using
        End Sub

    End Class

End Namespace
