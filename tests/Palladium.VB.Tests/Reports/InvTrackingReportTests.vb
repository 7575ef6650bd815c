' 001's inventory tracking reports against a CreateDB company on the SQL Server stand-in: the price
' list tracking report (frmRptInvPricelistTracking with its setup) lists the chosen item's price
' changes with their price list and its dated period; the lot number movement report
' (frmRptInvLotNumMovement with its setup) groups the lot's movements of the period by kind, issues
' signed negative, and ends with the lot's stock on hand.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' The xUnit collection shares one SqlServerFixture among the classes in it and runs them one
    ''' at a time. This matters because each test writes the shared mSystemVariables and
    ''' mSysVariables state.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class InvTrackingReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PriceListTrackingListsTheItemsPriceChangesWithTheirPeriod()
            ' One dated period links the price list to every tracking row. The report's Date
            ' column is built from this period's start and finish, so every row shows the same
            ' range.
            Dim uidPeriod As Guid = Guid.NewGuid()
            ' CreateCompany takes the seed statements and returns the connection string that the
            ' forms reach through mSystemVariables.cn. Tracking row 2 is inserted before row 1, so
            ' the expected order shows that the report sorts its rows rather than keeping insert
            ' order.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblPriceData (strPricelist, strDesc, bitInactive) VALUES ('REGULAR', 'Regular', 0)",
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate) VALUES ('" & uidPeriod.ToString() & "', 'REGULAR', '2026-01-01', '2026-12-31')",
                "INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('HW', 'Hardware', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, intType, bitOtherCmp, bitInactive) VALUES ('BOLT', 'Bolt', 'HW', 1, 0, 0), ('NUT', 'Nut', 'HW', 1, 0, 0)",
                "INSERT INTO tblInvPriceTracking (lngInvPriceTrackID, strPartNumber, strPricelist, uidPriceBasedID, dteUpdatedDate, strUserName, strSource, decPriceFrom, decPriceTo) VALUES " &
                "(2, 'BOLT', 'REGULAR', '" & uidPeriod.ToString() & "', '2026-03-10', 'Ben', 'Import', 12, 15), (1, 'BOLT', 'REGULAR', '" & uidPeriod.ToString() & "', '2026-03-01', 'Anna', 'Item', 10, 12), " &
                "(3, 'NUT', 'REGULAR', '" & uidPeriod.ToString() & "', '2026-03-05', 'Anna', 'Item', 1, 2)"))

            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            Using main As New frmMain, frm As New frmRptInvPricelistTracking
                ' MainForm points at this form only while the viewer runs. The Finally clears it,
                ' so no later test is left holding a form that the Using has disposed.
                mSystemVariables.MainForm = main
                Try
                    ' Only BOLT is selected in the setup, so NUT's change (row 3) must be absent
                    ' from the report.
                    ViewerPlay.ShowViewer(Of frmRptInvPricelistTrackingSetup)(frm,
                        Sub(setup) setup.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "BOLT").Selected = True)
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try

                Dim rows = ReportSetupRun.Field(Of arInvPricelistTracking)(frm, "aReport").DsInvPricelistTracking1.Tables("tblInvPricelistTracking").Rows.Cast(Of DataRow)().ToList()
                ' Prices are cut to whole numbers with "0". In the Date text every dash becomes a
                ' slash, and then " / " turns back into " - ". So "01-01-26 - 12-31-26" compares
                ' as "01/01/26 - 12/31/26" whether the dates use dashes or slashes.
                Assert.Equal({"BOLT|Anna|Item|REGULAR|Regular|10|12|01/01/26 - 12/31/26", "BOLT|Ben|Import|REGULAR|Regular|12|15|01/01/26 - 12/31/26"},
                             rows.Select(Function(r) String.Join("|", r("PartNumber"), r("UserName"), r("Source"), r("Pricelist"), r("PricelistDesc"), CDec(r("PriceFrom")).ToString("0"), CDec(r("PriceTo")).ToString("0"), CStr(r("Date")).Replace("-", "/").Replace(" / ", " - "))).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub LotMovementGroupsThePeriodsMovementsAndEndsWithTheStockOnHand()
            ' The year's bounds are set before the report runs. The expected rows leave out LOT1's
            ' movement of 7, which is dated before this year began.
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            ' LOT1 has three movements and LOT2 has one. Each tracking row names its lot in
            ' strSerialNumber, and tblInvLotExt holds each lot's quantity at its location.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblInv (strPartNumber, strDesc, decMass, bitInactive) VALUES ('BOLT', 'Bolt', 2.5, 0)",
                "INSERT INTO tblSerialNumberTracking (lngID, strSerialNumber, strPartNumber, strLocation, intType, intStatus, decQty, strDocID, dteUpdatedDate, bitExpiryDate) VALUES " &
                "(1, 'LOT1', 'BOLT', 'MAIN', 2, 0, 10, 'GRV1', '2026-03-02', 0), (2, 'LOT1', 'BOLT', 'MAIN', 1, 1, 4, 'INV1', '2026-03-05', 0), " &
                "(3, 'LOT1', 'BOLT', 'MAIN', 2, 0, 7, 'GRV0', '2025-12-05', 0), (4, 'LOT2', 'BOLT', 'MAIN', 2, 0, 9, 'GRV2', '2026-03-02', 0)",
                "INSERT INTO tblInvLotExt (strPartNumber, strLotNumber, strLocName, decQty, bitExpiryDate) VALUES ('BOLT', 'LOT1', 'MAIN', 6, 0), ('BOLT', 'LOT2', 'MAIN', 9, 0)"))

            Using frm As New frmRptInvLotNumMovement
                ' Selecting only LOT1 drops LOT2's row of 9.
                ViewerPlay.ShowViewer(Of frmRptInvLotNumMovementSetup)(frm,
                    Sub(setup) setup.lvwLotNumbers.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "LOT1").Selected = True)

                Dim rows = ReportSetupRun.Field(Of arInvLotNumMovement)(frm, "aReport").DsInvLotMovement1.Tables("tblLotNumberTracking").Rows.Cast(Of DataRow)().ToList()
                ' Weight is quantity times the item's decMass of 2.5: 10 × 2.5 = 25 and −4 × 2.5 =
                ' −10, and the ON HAND 6 gives 15. The rows come in intGroupBy order 1, 4, 6.
                Assert.Equal({"1|GRV1|10|25", "4|INV1|-4|-10", "6|ON HAND|6|15"},
                             rows.Select(Function(r) String.Join("|", r("intGroupBy"), r("strDocID"), CDec(r("decQty")).ToString("0"), CDec(r("decWeight")).ToString("0"))).ToArray())
            End Using
        End Sub

    End Class

End Namespace
