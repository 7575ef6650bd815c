' 001's sales person targets report: frmRptSalesPersonsTargets adds up each active sales person's
' twelve period targets, the targets of the fiscal periods the budget dates fall in, and the
' invoiced sales (excluding tax, history invoices left out) between the sales dates, into
' arSalesPersonsTargets in the viewer; against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class SalesPersonsTargetsReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub TargetsOfTheBudgetPeriodsAreSetAgainstTheSalesOfTheDates()
            mSysVariables.dteCurrentYearBegan = #3/1/2026#
            mSysVariables.dteCurrentYearEnds = #2/28/2027#
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblJournal (dteJournalDate) VALUES ('2026-06-30')",
                "INSERT INTO tblSalesPersons (strSalesName, bitInactive, bitIsWorkshopTechnician) VALUES ('ANN', 0, 0), ('BOB', 1, 0), ('TEC', 0, 1)",
                "INSERT INTO tblSalesPersonsT (strSalesName, decPeriod1, decPeriod2, decPeriod3, decPeriod4, decPeriod5, decPeriod6, decPeriod7, decPeriod8, decPeriod9, decPeriod10, decPeriod11, decPeriod12) VALUES " &
                    "('ANN', 100, 200, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100), ('BOB', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1), ('TEC', 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1)",
                "INSERT INTO tblInvoiceDoc (strSalesName, dteJournalDate, decSubTotal, decTotal, bitHistoryTrans) VALUES " &
                    "('ANN', '2026-04-10', 250, 287.5, 0), ('ANN', '2026-03-10', 1000, 1150, 0), ('ANN', '2026-04-20', 40, 46, 1)"))

            Using viewer As New frmRptSalesPersonsTargets
                ReportViewerRun.ShowViewer(Of frmRptSalesPersonsTargetsSet)(viewer,
                    Sub(setup)
                        setup.dtpStart.Value = #4/1/2026#
                        setup.dtpFinish.Value = #5/31/2026#
                        setup.dtpStartBudget.Value = #4/1/2026#
                        setup.dtpFinishBudget.Value = #5/31/2026#
                        setup.OK_Button.PerformClick()
                    End Sub)

                Dim report As arSalesPersonsTargets = ReportViewerRun.ReportOf(Of arSalesPersonsTargets)(viewer, "aReport")
                ' name|annual target|target of April and May (periods 2 and 3)|sales|sales less target
                Assert.Equal({"ANN|1300|300|250|-50"},
                             report.DsSalesPersonsTargets1.tblTargets.Rows.Cast(Of DataRow)().Select(
                                 Function(r) String.Join("|", r("SalesName"), CDec(r("AnnualTarget")).ToString("0"), CDec(r("PeriodTarget")).ToString("0"),
                                                          CDec(r("PeriodSales")).ToString("0"), CDec(r("Variance")).ToString("0"))).ToArray())
                Assert.True(viewer.Viewer1.Document.Pages.Count > 0)
            End Using
        End Sub

    End Class

End Namespace
