' 001's project actual against budget report: frmRptPrjActualVSBudget gathers, per project part and
' stage, what was bought and the cost of the goods invoiced (cost), what was invoiced (revenue) up
' to the as-at date and what was budgeted, into arProjActVSBudget in the viewer; against a CreateDB
' company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class ProjectActualVsBudgetReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub EachPartAndStageSetsCostAndRevenueAgainstItsBudget()
            mSysVariables.dteSessionDate = #3/31/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblProjects (strProjNumber, strProjName, intStatus) VALUES ('P1', 'Bridge', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc) VALUES ('A', 'Beam')",
                "INSERT INTO tblProjectsBudgets (strProjNumber, strPartNumber, strStage, decQty, decCost, decRevenue) VALUES ('P1', 'A', 'S1', 10, 500, 900), ('P1', 'A', 'S2', 2, 100, 150)",
                "INSERT INTO tblInvoiceDocP (strInvPDocID, dteJournalDate) VALUES ('PI1', '2026-02-01')",
                "INSERT INTO tblInvoiceDocPDT (strInvPDocID, intLineNo, strPartNumber, strPartDesc, decStockQty, decLineTotExc) VALUES ('PI1', 1, 'A', 'Beam', 8, 420)",
                "INSERT INTO tblInvoiceDocPDTPrj (strInvPDocID, intLineNo, strProjNumber, strStage) VALUES ('PI1', 1, 'P1', 'S1')",
                "INSERT INTO tblInvoiceDoc (strInvDocID, dteJournalDate) VALUES ('IN1', '2026-03-01'), ('IN2', '2026-05-01')",
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, strPartDesc, decQty, decLineTotExc, decCOGS) VALUES ('IN1', 1, 'A', 'Beam', 6, 600, 300), ('IN2', 1, 'A', 'Beam', 4, 400, 200)",
                "INSERT INTO tblInvoiceDocDTPrj (strInvDocID, intLineNo, strProjNumber, strStage) VALUES ('IN1', 1, 'P1', 'S1'), ('IN2', 1, 'P1', 'S1')"))

            Using viewer As New frmRptPrjActualVSBudget
                ReportViewerRun.ShowViewer(Of frmRptPrjMatrixSet)(viewer,
                    Sub(setup)
                        setup.optAll.Checked = True
                        setup.OK_Button.PerformClick()
                    End Sub)

                Dim report As arProjActVSBudget = ReportViewerRun.ReportOf(Of arProjActVSBudget)(viewer, "aReport")
                ' part|stage|cost qty and value (bought plus cost of goods invoiced)|revenue qty and value|budget qty, cost and revenue
                Assert.Equal({"A|S1|14|720|6|600|10|500|900", "A|S2|0|0|0|0|2|100|150"},
                             report.DsProjActualVSBudget1.tblActualVSBudget.Rows.Cast(Of DataRow)().Select(
                                 Function(r) String.Join("|", r("PartNumber"), r("Stage"),
                                     String.Join("|", {"CostQty", "CostValue", "RevenueQty", "RevenueValue", "BudgetQty", "BudgetCost", "BudgetRevenue"}.Select(Function(c) CDec(r(c)).ToString("0"))))).ToArray())
                Assert.True(viewer.Viewer1.Document.Pages.Count > 0)
            End Using
        End Sub

    End Class

End Namespace
