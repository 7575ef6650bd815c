' 001's budgets by department (frmRptBudgetsDept with frmRptBudgetsDeptSet): the setup's OK reads the
' chosen department's account budgets against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' xUnit runs this collection's tests one at a time, since each replaces the global connection.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class BudgetsDeptReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub TheChosenDepartmentsBudgetsAreListedWithTheirMonthNames()
            ' The year begins in March, so period 1 is March and period 12 is February, as the
            ' headings below check.
            mSysVariables.dteCurrentYearBegan = #3/1/2026#
            ' Account 6000 has budgets in both departments; only department 1's 200 and 250 should
            ' come through, not department 2's 900.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblDepartments (intDept, strDesc, bitInactive) VALUES (1, 'Sales', 0), (2, 'Workshop', 0)",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intAccClass) VALUES ('4000', 'Sales', 4, 30), ('6000', 'Wages', 5, 41)",
                "INSERT INTO tblAccountsDept (intGLNumber, intDept) VALUES ('4000', 1), ('6000', 1), ('6000', 2)",
                "INSERT INTO tblAccountsDeptB (intGLNumber, intDept, decPeriod1, decPeriod12) VALUES ('4000', 1, -500, -700), ('6000', 1, 200, 250), ('6000', 2, 900, 900)"))

            Using frm As New frmRptBudgetsDept
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptBudgetsDeptSet)(frm,
                    Sub(setup) setup.lvwDepartment.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "1").Selected = True))

                Dim report = ReportSetupRun.Field(Of arBudgetsDept)(frm, "aReport")
                ' Sorted by account first, so the report's own row order is not tested.
                Dim rows = report.DsBudgets1.tblBudgets.Rows.Cast(Of DataRow)().OrderBy(Function(r) CStr(r("Account"))).ToList()
                Assert.Equal({"4000|-500|-700", "6000|200|250"}, rows.Select(Function(r) String.Join("|", r("Account"), CDec(r("Period1")).ToString("0"), CDec(r("Period12")).ToString("0"))).ToArray())
                ' The expected names come from MonthName under the test's culture.
                Assert.Equal(MonthName(3), report.Period1.Value)
                Assert.Equal(MonthName(2), report.Period12.Value)
            End Using
        End Sub

    End Class

End Namespace
