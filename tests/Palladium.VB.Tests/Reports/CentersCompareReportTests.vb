' 001's profit-centre comparison (frmRptCentersCompare with frmRptCentersCompareSetup): the setup's OK
' lists, for each chosen centre, the revenue and expense accounts' amounts allocated to it in the date
' range, with the centre's revenue and expense budget for the budget months on the first row of each,
' in arCentersCompare, against a CreateDB company on the SQL Server stand-in. The allocation report
' (frmRptCenterAlloc with frmRptCenterAllocSetup) totals each centre's allocated accounts.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' xUnit runs this collection's tests one at a time, since each replaces the global connection
    ''' and dates.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class CentersCompareReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub CentreAmountsStandBesideTheCentreBudget()
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSysVariables.dteLYStarted = #1/1/2025#
            mSysVariables.dteLYEnded = #12/31/2025#
            ' Both journal lines on 4000 and 5000 are allocated to Shop; Web is never chosen, so
            ' its budget of 7 a period must stay out.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intAccClass, intGroupCode, decOpenBalance) VALUES ('4000', 'Sales', 4, 30, 0, 0), ('5000', 'Purchases', 5, 35, 0, 0), ('1000', 'Bank', 1, 2, 0, 0)",
                "INSERT INTO tblCenters (strLvl1, uidCenterID, bitBudgetR, bitBudgetE, bitInactive, decPeriod1R, decPeriod2R, decPeriod3R, decPeriod4R, decPeriod1E, decPeriod2E, decPeriod3E, decPeriod4E) VALUES ('Shop', '11111111-1111-1111-1111-111111111111', 1, 1, 0, 100, 100, 100, 900, 50, 50, 50, 900), ('Web', '22222222-2222-2222-2222-222222222222', 1, 1, 0, 7, 7, 7, 7, 7, 7, 7, 7)",
                "INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-02-10'), (2, '2026-03-10')",
                "INSERT INTO tblJournalEnt (lngJourID, intLineNum, intGLNumber, decAmount) VALUES (1, 1, '4000', -700), (1, 2, '1000', 700), (2, 1, '5000', 600), (2, 2, '1000', -600)",
                "INSERT INTO tblCenterEnt (lngJourID, intLineNum, uidCenterID, decAmount) VALUES (1, 1, '11111111-1111-1111-1111-111111111111', -700), (2, 1, '11111111-1111-1111-1111-111111111111', 600)"))

            Using frm As New frmRptCentersCompare
                ' Shop is picked by its text in lvwAccounts; everything else keeps the setup's
                ' defaults.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptCentersCompareSetup)(frm, Sub(setup) setup.lvwAccounts.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Shop").Selected = True))

                Dim rows = ReportSetupRun.Field(Of arCentersCompare)(frm, "aReport").DsCentersCompare1.Tables("tblCenterAlloc").Rows.Cast(Of DataRow)()
                ' Shop's revenue budget over periods 1 to 3 is 100 + 100 + 100 = 300 and its
                ' expense budget 50 + 50 + 50 = 150, leaving out the 900s of period 4; the strings
                ' are sorted, so row order is not checked.
                Assert.Equal({"Shop|4|4000|-700|300", "Shop|5|5000|600|150"}, rows.Select(Function(r) String.Join("|", r("Center"), r("Type"), r("Account"), CDec(r("Amount")).ToString("0"), CDec(r("Budget")).ToString("0"))).OrderBy(Function(s) s).ToArray())
                Assert.True(frm.Viewer1.Document.Pages.Count > 0)
            End Using
        End Sub

        <Fact>
        Public Sub AllocationSummaryTotalsEachCentresAccounts()
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            ' Shop's budget flags are off; journal 3's -50 sale on 11 March has no tblCenterEnt
            ' row, so Shop's Sales total stays -700.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intAccClass, intGroupCode, decOpenBalance) VALUES ('4000', 'Sales', 4, 30, 0, 0), ('5000', 'Purchases', 5, 35, 0, 0), ('1000', 'Bank', 1, 2, 0, 0)",
                "INSERT INTO tblCenters (strLvl1, uidCenterID, bitBudgetR, bitBudgetE, bitInactive) VALUES ('Shop', '11111111-1111-1111-1111-111111111111', 0, 0, 0)",
                "INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-02-10'), (2, '2026-03-10'), (3, '2026-03-11')",
                "INSERT INTO tblJournalEnt (lngJourID, intLineNum, intGLNumber, decAmount) VALUES (1, 1, '4000', -700), (1, 2, '1000', 700), (2, 1, '5000', 600), (2, 2, '1000', -600), (3, 1, '4000', -50), (3, 2, '1000', 50)",
                "INSERT INTO tblCenterEnt (lngJourID, intLineNum, uidCenterID, decAmount) VALUES (1, 1, '11111111-1111-1111-1111-111111111111', -700), (2, 1, '11111111-1111-1111-1111-111111111111', 600)"))

            Using frm As New frmRptCenterAlloc
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptCenterAllocSetup)(frm, Sub(setup) setup.lvwAccounts.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Shop").Selected = True))

                ' The summary dataset's first table is taken by index.
                Dim rows = ReportSetupRun.Field(Of arCenterAllocSum)(frm, "aReport").DsCenterAllocSum1.Tables(0).Rows.Cast(Of DataRow)()
                ' String.Format takes the ItemArray as its arguments, so the table's first four
                ' columns must be centre, account, description and amount, in that order.
                Assert.Equal({"Shop|4000|Sales|-700", "Shop|5000|Purchases|600"}, rows.Select(Function(r) String.Format("{0}|{1}|{2}|{3:0}", r.ItemArray)).ToArray())
            End Using
        End Sub

    End Class

End Namespace
