' arAssetDepreciationOnDate reads each asset type's depreciation lines from the company database in
' its group header and hands them to its sub-report, which totals them under the method names.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports Palladium.Common.Shared
Imports Palladium.Reports
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' Builds a company with one asset type, two assets and three depreciation lines, then runs
    ''' arAssetDepreciationOnDate for 31 January 2026 with one tblAssets row that names the type as
    ''' code and description. It checks the sub-report's first method label and its footer total.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class AssetDepreciationReportTests

        Private ReadOnly strConnection As String

        Public Sub New(ByVal server As Settings.SqlServerFixture)
            strConnection = server.CreateCompany(
                "INSERT INTO tblAssetTypes (strCode, strDescription) VALUES ('VEH', 'Vehicles')",
                "INSERT INTO tblAssets (strAssetCode, strAssetDesc, strAssetTypeCode) VALUES ('CAR1', 'Car', 'VEH'), ('VAN1', 'Van', 'VEH')",
                "INSERT INTO tblDepreciationHistory (strAssetCode, dteDepreciationDate, decOtherValue1) VALUES ('CAR1', '2026-01-31', 100.25), ('VAN1', '2026-01-31', 50), ('VAN1', '2025-12-31', 40)",
                "INSERT INTO tblCoOptsN (strDepreciationMethod1, strDepreciationMethod2, strDepreciationMethod3, strDepreciationMethod4, strDepreciationMethod5) VALUES ('Straight Line', 'Tax', 'M3', 'M4', 'M5')")
        End Sub

        <Fact>
        Public Sub EachAssetTypeGetsItsLinesOfThatDateTotalledUnderTheMethodNames()
            ' These shared settings are set before Run because the group header reads the company
            ' database during the run; two decimals match the #,##0.00 format checked below.
            SystemVariables.PL_CurrentConnectionString = strConnection
            SystemVariables.PL_CurrencyDecimal = 2
            Dim report As New arAssetDepreciationOnDate With {.dtDepreciateDate = New Date(2026, 1, 31)}
            Dim row = report.DsAssetDepreciation1.Tables("tblAssets").Rows.Add()
            row("strAssetType") = "VEH - Vehicles"

            report.Run()

            Dim oSub = CType(report.Sections("GroupHeaderSection1").Controls("Subreport1"), SubReport).Report
            Assert.Equal("Straight Line", DirectCast(oSub.Sections("ReportHeader1").Controls("lblDepreciationMethod1"), TextControlBase).Text)
            ' 100.25 for CAR1 plus 50 for VAN1 on 31 January gives 150.25. VAN1's 40 of 31
            ' December falls on another date and stays out.
            Assert.Equal((150.25D).ToString("#,##0.00"), DirectCast(oSub.Sections("ReportFooter1").Controls("txtDecOtherVal1"), TextBox).Text)
        End Sub

    End Class

End Namespace
