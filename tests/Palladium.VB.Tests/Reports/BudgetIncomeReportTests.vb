' 001's budget income statement (frmRptBudgetIncome with frmRptBudgetIncomeSetup): the setup's OK
' runs the report's SQL against a CreateDB company on the SQL Server stand-in; each revenue and cost
' account gets its actual for the date range and its budget for the budget months, and arBudgetIncome
' shows them; by department (frmRptBudgetIncomeDept with frmRptBudgetIncomeDeptSet) only the department's.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' xUnit runs this collection's tests one at a time, keeping the shared connection and dates as
    ''' each test sets them.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class BudgetIncomeReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub RevenueAndCostAccountsGetActualsAndBudgetForTheChosenMonths()
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSysVariables.dteLYStarted = #1/1/2025#
            mSysVariables.dteLYEnded = #12/31/2025#
            ' Both accounts have budgets for periods 1 to 4, and Bank 1000 has none and no place
            ' in the expected rows.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intAccClass, intGroupCode, decOpenBalance) VALUES ('4000', 'Sales', 4, 30, 0, 0), ('5000', 'Purchases', 5, 35, 0, 0), ('1000', 'Bank', 1, 2, 0, 0)",
                "INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-02-10'), (2, '2026-03-10')",
                "INSERT INTO tblJournalEnt (lngJourID, intGLNumber, decAmount) VALUES (1, '4000', -700), (1, '1000', 700), (2, '4000', -300), (2, '5000', 600), (2, '1000', -300)",
                "INSERT INTO tblAcctBudgets (intGLNumber, decPeriod1, decPeriod2, decPeriod3, decPeriod4) VALUES ('4000', -300, -300, -400, -500), ('5000', 100, 100, 100, 100)"))

            Using frm As New frmRptBudgetIncome
                ' The lambda only checks the default finish, 10 March 2026, journal 2's date.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptBudgetIncomeSetup)(frm, Sub(setup) Assert.Equal(#3/10/2026#, setup.dtpFinish.Value.Date)))

                ' Keyed by GLNumber, so a second row for one account fails the test.
                Dim rows = ReportSetupRun.Field(Of arBudgetIncome)(frm, "aReport").DsBudgetIncome1.Tables("tblBudget").Rows.Cast(Of DataRow)().ToDictionary(Function(r) CStr(r("GLNumber")))
                Assert.Equal({"4000", "5000"}, rows.Keys.OrderBy(Function(k) k).ToArray())
                ' -700 on 10 February plus -300 on 10 March gives -1000.
                Assert.Equal(-1000D, CDec(rows("4000")("Balance")))
                ' Budget sums periods 1 to 3: -300 + -300 + -400 = -1000; period 4's -500 stays
                ' out.
                Assert.Equal(-1000D, CDec(rows("4000")("Budget")))
                Assert.Equal(600D, CDec(rows("5000")("Balance")))
                ' 100 a period over the same three periods gives 300.
                Assert.Equal(300D, CDec(rows("5000")("Budget")))
                ' At least one rendered page shows the report ran into the viewer.
                Assert.True(frm.Viewer1.Document.Pages.Count > 0)
            End Using
        End Sub

        <Fact>
        Public Sub DepartmentGetsItsOwnActualsAndBudget()
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSysVariables.dteLYStarted = #1/1/2025#
            mSysVariables.dteLYEnded = #12/31/2025#
            ' Journal 2's 4000 and 1000 lines carry department 0, so they belong to no chosen
            ' department.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intAccClass, intGroupCode, decOpenBalance) VALUES ('4000', 'Sales', 4, 30, 0, 0), ('5000', 'Purchases', 5, 35, 0, 0), ('1000', 'Bank', 1, 2, 0, 0)",
                "INSERT INTO tblDepartments (intDept, strDesc, bitInactive) VALUES (1000, 'Shop', 0)",
                "INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-02-10'), (2, '2026-03-10')",
                "INSERT INTO tblJournalEnt (lngJourID, intGLNumber, decAmount, intDept) VALUES (1, '4000', -700, 1000), (1, '1000', 700, 1000), (2, '4000', -300, 0), (2, '5000', 600, 1000), (2, '1000', -300, 0)",
                "INSERT INTO tblAccountsDeptB (intGLNumber, intDept, decPeriod1, decPeriod2, decPeriod3, decPeriod4) VALUES ('4000', 1000, -300, -300, -400, -500), ('5000', 1000, 100, 100, 100, 100)"))

            Using frm As New frmRptBudgetIncomeDept
                ' Picking department 1000 is the one change to the setup's defaults.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptBudgetIncomeDeptSet)(frm, Sub(setup) setup.lvwDepartment.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "1000").Selected = True))

                ' The department report fills a dataset and table named like the plain report's,
                ' DsBudgetIncome1 and tblBudget.
                Dim rows = ReportSetupRun.Field(Of arBudgetIncomeDept)(frm, "aReport").DsBudgetIncome1.Tables("tblBudget").Rows.Cast(Of DataRow)()
                ' Compared in order, so 4000 must come before 5000; sales are journal 1's -700
                ' alone, the budgets come from tblAccountsDeptB, -300 + -300 + -400 = -1000 and 3
                ' × 100 = 300.
                Assert.Equal({"4000|-700|-1000", "5000|600|300"}, rows.Select(Function(r) String.Format("{0}|{1:0}|{2:0}", r("GLNumber"), r("Balance"), r("Budget"))).ToArray())
            End Using
        End Sub

    End Class

End Namespace
