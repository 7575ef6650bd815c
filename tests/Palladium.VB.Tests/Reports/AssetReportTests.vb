' 001's asset listing by location (frmRptAssetListing with frmRptAssetListingSetup) and asset
' purchases (frmRptAssetPurchases with frmRptAssetPurchasesSetup): the setup's OK runs each report's
' SQL against a CreateDB company on the SQL Server stand-in. Asset efficiency (frmRptAssetEfficiency
' with frmRptAssetEfficiencySetup) is opened from the Fixed Assets panel after the start.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Forms
Imports Palladium.VB.Tests.Settings
Imports Palladium.VB.Tests.Start
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' Tests in one xUnit collection never run in parallel with each other, which these need
    ''' because every test here replaces the shared mSystemVariables.cn and may set the
    ''' mSysVariables dates.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class AssetReportTests
        ''' <summary>
        ''' Handed in by xUnit; every test in the class builds its company database through it.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Seeds two vehicles bought on either side of 1 January 2026 from vendor V1, and gives
        ''' only CAR1 location rows, lngID 1 and 2; the SqlConnection is returned closed, built from
        ''' the string server.CreateCompany returns.
        ''' </summary>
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
            ' The report SQL runs over this global connection, so it is set before the form and
            ' its setup exist.
            mSystemVariables.cn = CreateCompany()

            Using frm As New frmRptAssetListing
                ' The setup keeps its own defaults, and the assertion expects Nothing back from
                ' the run.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptAssetListingSetup)(frm, Sub(setup) Exit Sub))

                ' aReport is the form's report, read by field name through ReportSetupRun.Field.
                Dim rows = ReportSetupRun.Field(Of arAssetListing)(frm, "aReport").DsAssetListing1.Tables("tblAssetByLocation").Rows.Cast(Of DataRow)().ToList()
                ' CAR1's expected place is its lngID 2 row, with the NULL floor dropped to give
                ' "Depot, Bay 2"; VAN1 has no location row and comes first with an empty location;
                ' the type reads code, " - ", description.
                Assert.Equal({"VAN1||VEH - Vehicles", "CAR1|Depot, Bay 2|VEH - Vehicles"}, rows.Select(Function(r) String.Join("|", r("strAssetCode"), r("strLocation"), r("strAssetType"))).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub PurchasesListTheAssetsBoughtInThePeriodWithTheirVendor()
            ' These globals are set before the setup form is built, so they are in place when it
            ' opens.
            mSysVariables.dteSessionDate = #3/15/2026#
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSystemVariables.cn = CreateCompany()

            Using frm As New frmRptAssetPurchases
                ' Only the start is set; VAN1's 20 November 2025 purchase lies before it, so CAR1,
                ' bought 2 March 2026, is the one row left, with vendor V1's description.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptAssetPurchasesSetup)(frm, Sub(setup) setup.dtpStart.Value = #1/1/2026#))

                Dim rows = ReportSetupRun.Field(Of arAssetPurchases)(frm, "aReport").DsAssetPurchases1.Tables("tblAssets").Rows.Cast(Of DataRow)().ToList()
                ' The "0" format drops the decimals, so 25000 compares as "25000".
                Assert.Equal({"CAR1|Motors Ltd|25000"}, rows.Select(Function(r) String.Join("|", r("strAssetCode"), r("strVendDesc"), CDec(r("decPurchasePrice")).ToString("0"))).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub EfficiencyOverAYearEndDividesTheCostByTheUsageInTheRange()
            ' The van: a 500.00 service in December 2025 and 250 km driven that month.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblAssetTypes (strCode, strDescription) VALUES ('VEH', 'Vehicles')",
                "INSERT INTO tblCostTypes (strCode, strDescription, strUOM, bitInactive) VALUES ('SERVICE', 'Service', 'km', 0)",
                "INSERT INTO tblAssets (strAssetCode, strAssetDesc, strAssetTypeCode, decQuantity, bitInactive) VALUES ('VAN1', 'Van', 'VEH', 1, 0)",
                "INSERT INTO tblAssetRepairs (strAssetCode, dteRepairDate, strCostCode, decCost) VALUES ('VAN1', '2025-12-10', 'SERVICE', 500)",
                "INSERT INTO tblAssetUsage (strAssetCode, intYear, intMonth, strUnit, decTotal) VALUES ('VAN1', 2025, 12, 'km', 250)")
            ' The Using disposes the main form once the report has been checked.
            Using main As frmMain = StartSession.Start(server, strCompany)
                Dim panel As frmMain_Assets = CType(StartSession.OpenPanel(main, "frmMain_Assets"), frmMain_Assets)
                Dim h As IntPtr = panel.lvwReports.Handle ' Mono selects a list's item once the list has its window
                ' Single fails the test unless exactly one item reads "Asset Efficiency"; it is
                ' selected before the double-click below.
                panel.lvwReports.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Asset Efficiency").Selected = True
                ' November 2025 to February 2026, as the setup takes it.
                Dim blnChosen As Boolean = False
                ' OnDoubleClick is protected on Control, so reflection raises the list view's
                ' DoubleClick as a user's click would; the function below is handed the dialogs
                ' that appear meanwhile.
                DialogPlay.Play(Sub() GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel.lvwReports, {EventArgs.Empty}),
                    Function(dlg)
                        ' TryCast gives Nothing for any other dialog, which is then declined.
                        Dim setup As frmRptAssetEfficiencySetup = TryCast(dlg, frmRptAssetEfficiencySetup)
                        If setup Is Nothing OrElse blnChosen Then Return False ' shown again after a failed run
                        ' Set before the OK click, so a second showing of the setup is declined by
                        ' the check above.
                        blnChosen = True
                        setup.dtpStart.Value = #11/1/2025#
                        setup.dtpFinish.Value = #2/28/2026#
                        setup.OK_Button.PerformClick()
                        Return True
                    End Function)
                ' Exactly one efficiency viewer must be open once the setup has closed; the Using
                ' disposes it before the main form.
                Using frm As frmRptAssetEfficiency = Application.OpenForms.OfType(Of frmRptAssetEfficiency)().Single()
                    Dim rows = ReportSetupRun.Field(Of arAssetEfficiency)(frm, "aReport").DsAssetEfficiency1.Tables("tblAssetEfficiency").Rows.Cast(Of DataRow)()
                    ' The 500.00 SERVICE cost and 250 km of usage both fall in December 2025,
                    ' inside the range across the year end, giving 500 / 250 = 2.00 per km; the
                    ' cost type's unit km matches the usage unit.
                    Assert.Equal({"VAN1|SERVICE|500.00|250.00|2.00"}, rows.Select(Function(r) String.Format("{0}|{1}|{2:0.00}|{3:0.00}|{4:0.00}", r("strAssetCode"), r("strCostType"), r("decTotal"), r("decUsageUOM"), r("decCostPerUnit"))).ToArray())
                End Using
            End Using
        End Sub

    End Class

End Namespace
