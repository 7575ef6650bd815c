' 001's purchase budget exceptions report (frmRptInvPurchaseBudget with frmRptInvPurchaseBudgetSetup):
' the setup's OK lists the period's purchase order lines that went over their period or year-to-date
' budget (requisitions and lines without a budget left out), per vendor, against a CreateDB company
' on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class InvPurchaseBudgetReportTests
        ''' <summary>
        ''' Fixture shared by the collection; the test builds its own company through CreateCompany.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub OrderLinesOverTheirBudgetAreListedPerVendor()
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteSessionDate = #3/15/2026#
            ' PO1 has a period variance of -50. PO2's variances are both positive. RQ1 is a PURQ
            ' requisition. PO3 has zero period and year-to-date budgets.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-03-31')",
                "INSERT INTO tblVendors (strVendName, strVendDesc) VALUES ('ACME', 'Acme Ltd'), ('BETA', 'Beta Ltd')",
                "INSERT INTO tblInvPurchaseTargetBudgetInfo (strTransactionType, strDocNumber, intLineNo, strPartNumber, strDesc, strVendName, dteDate, decYearToDateBudget, decPeriodBudget, decPeriodCommitment, decPeriodVariance, decYearToDateVariance, decAmount, strReference, strApprovedBy, strReasonCode) VALUES " &
                "('PUOR', 'PO1', 1, 'BOLT', 'Bolt', 'ACME', '2026-03-05', 1000, 100, 150, -50, 10, 150, 'R1', 'Anna', 'URG'), " &
                "('PUOR', 'PO2', 1, 'NUT', 'Nut', 'BETA', '2026-03-06', 1000, 100, 80, 20, 30, 80, 'R2', 'Anna', ''), " &
                "('PURQ', 'RQ1', 1, 'BOLT', 'Bolt', 'ACME', '2026-03-07', 1000, 100, 150, -50, -5, 150, 'R3', 'Anna', ''), " &
                "('PUOR', 'PO3', 1, 'BOLT', 'Bolt', 'BETA', '2026-03-08', 0, 0, 20, -20, -20, 20, 'R4', 'Anna', '')"))

            ' No main form or user is set up for this report.
            Using frm As New frmRptInvPurchaseBudget
                ' optAll is the only choice made, and nothing is returned to check, so the dataset
                ' rows are the evidence.
                ViewerPlay.ShowViewer(Of frmRptInvPurchaseBudgetSetup)(frm, Sub(setup) setup.optAll.Checked = True)

                Dim rows = ReportSetupRun.Field(Of arInvPurchaseBudget)(frm, "aReport").DsInvPurchaseTargets1.Tables("tblInvPurchaseTargets").Rows.Cast(Of DataRow)().ToList()
                ' Only PO1 is expected. PO2 stayed within budget, RQ1 is a requisition, and PO3
                ' has no budget despite its -20. strVendDesc is ACME's description from
                ' tblVendors.
                Assert.Equal({"BOLT|ACME|PO1|-50|150|URG|Acme Ltd"},
                             rows.Select(Function(r) String.Join("|", r("PartNumber"), r("VendorName"), r("DocNumber"), CDec(r("PeriodVariance")).ToString("0"), CDec(r("Amount")).ToString("0"), r("ReasonCode"), r("strVendDesc"))).ToArray())
            End Using
        End Sub

    End Class

End Namespace
