' 001's inventory pricing report (frmRptInvPricing with frmRptInvPricingSetup): the setup's OK runs the
' report's SQL for the chosen category and dated price list against a CreateDB company on the SQL
' Server stand-in; each price gets its margin over the last purchase cost.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class InvPricingReportTests
        ''' <summary>
        ''' Fixture shared by the collection; the test builds its own company through CreateCompany.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub TheCategorysPricesOfThePriceListCarryTheirMargin()
            ' A new GUID links the dated REGULAR period to the three prices that reference it.
            Dim uidPeriod As Guid = Guid.NewGuid()
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblPriceData (strPricelist, bitInactive) VALUES ('REGULAR', 0)",
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate) VALUES ('" & uidPeriod.ToString() & "', 'REGULAR', '2026-01-01', '2026-12-31')",
                "INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('HW', 'Hardware', 0), ('SW', 'Software', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, strSellUnit, strSellStockUnit, decLastPPUnit, decBuyToStock, decSellFromStock, bitInactive) VALUES " &
                "('BOLT', 'Bolt', 'HW', 'BOX', 'EA', 150, 1, 10, 0), ('NUT', 'Nut', 'HW', 'EA', 'EA', 5, 1, 1, 0), ('APP', 'App', 'SW', 'EA', 'EA', 1, 1, 1, 0)",
                "INSERT INTO tblInvPrice (strPartNumber, strPricelist, uidPriceBasedID, decSelling) VALUES ('BOLT', 'REGULAR', '" & uidPeriod.ToString() & "', 200), ('NUT', 'REGULAR', '" & uidPeriod.ToString() & "', 0), ('APP', 'REGULAR', '" & uidPeriod.ToString() & "', 50)"))

            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            Using main As New frmMain, frm As New frmRptInvPricing
                mSystemVariables.MainForm = main
                ' Only HW is selected, so APP and its price of 50 must not appear.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptInvPricingSetup)(frm,
                    Sub(setup) setup.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "HW").Selected = True))
                mSystemVariables.MainForm = Nothing

                Dim rows = ReportSetupRun.Field(Of arInvPricing)(frm, "aReport").DsInvPricing1.Tables("tblInvPricelist").Rows.Cast(Of DataRow)().ToList()
                ' BOLT's margin is (200-150)/200 = 25.0 percent of the price. Its price per stock
                ' unit is 200 / decSellFromStock 10 = 20. NUT's zero price is expected to give
                ' zero for both.
                Assert.Equal({"BOLT|200|25.0|20|HW", "NUT|0|0.0|0|HW"}, rows.Select(Function(r) String.Join("|", r("PartNumber"), CDec(r("Price")).ToString("0"), CDec(r("Margin")).ToString("0.0", Globalization.CultureInfo.InvariantCulture), CDec(r("PriceStockUnit")).ToString("0"), r("Grouping"))).ToArray())
                ' The price list column carries the list name followed by the period's start date
                ' as day-month-year.
                Assert.StartsWith("REGULAR (01-01-2026", CStr(rows(0)("Pricelist")))
            End Using
        End Sub

    End Class

End Namespace
