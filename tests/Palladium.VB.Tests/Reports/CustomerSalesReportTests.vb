' 001's customer profitability (frmRptCustProfitability with frmRptCustProfitabilitySet) and customer
' sales targets (frmRptCustSalesTargets with frmRptCustSalesTargetsSet): the setup's OK runs each
' report's SQL against a CreateDB company on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class CustomerSalesReportTests
        ''' <summary>
        ''' Fixture shared by the collection; each test builds its own company through
        ''' CreateCompany.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ProfitabilitySumsTheChosenSalesPersonsInvoicesWithTheirMargin()
            mSysVariables.dteSessionDate = #3/15/2026#
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblSalesPersons (strSalesName, bitInactive, bitIsWorkshopTechnician) VALUES ('Sam', 0, 0), ('Tia', 0, 0)",
                "INSERT INTO tblCustomerCat (strCustCategory, strDesc) VALUES ('GEN', 'General')",
                "INSERT INTO tblCustomers (strCustCategory, strCustName, strCustDesc) VALUES ('GEN', 'ACME', 'Acme Ltd'), ('GEN', 'BOLT', 'Bolt Inc')",
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate, lngInvTrackID, strSalesName) VALUES ('INV1', 'ACME', '2026-03-15', 1, 'Sam'), ('INV2', 'ACME', '2026-03-15', 2, 'Sam'), ('INV3', 'BOLT', '2026-03-15', 3, 'Tia')",
                "INSERT INTO tblInvTracking (lngInvTrackID, intModule) VALUES (1, 2), (2, 2), (3, 2)",
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, intLineNo, decRevenue, decCOGS, decLastPPUnit) VALUES (1, 1, 100, 60, 5), (1, 2, 50, 30, 5), (2, 1, 50, 10, 2), (3, 1, 500, 100, 1)"))

            Using main As New frmMain, frm As New frmRptCustProfitability
                mSystemVariables.MainForm = main
                ' Selecting only Sam in lvwNames is the filter. The callback acts on the setup
                ' form before its OK runs the query.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptCustProfitabilitySet)(frm,
                    Sub(setup) setup.lvwNames.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Sam").Selected = True))
                ' Reset before the assertions so a failing check cannot leave MainForm pointing at
                ' a form the Using is about to dispose.
                mSystemVariables.MainForm = Nothing

                ' Field reads the form's aReport member by name, which exposes the typed dataset
                ' the report was filled from.
                Dim rows = ReportSetupRun.Field(Of arCustProfitability)(frm, "aReport").DsCustProfitability1.Tables("tblProfitability").Rows.Cast(Of DataRow)().ToList()
                Assert.Equal({"ACME"}, rows.Select(Function(r) CStr(r("CustNumber"))).ToArray())
                ' Revenue is 100+50+50 = 200 and expense is 60+30+10 = 100. GP is 200-100 = 100,
                ' and margin is 100/200 = 0.5, kept as a fraction.
                Assert.Equal({200D, 100D, 100D, 0.5D}, {rows(0)("Revenue"), rows(0)("Expense"), rows(0)("GP"), rows(0)("Margin")}.Select(Function(v) CDec(v)).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub SalesTargetsCompareThePeriodsTargetWithTheInvoicedSales()
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            ' There are four period targets of 100, 200, 300 and 400. Each invoice has a subtotal
            ' and a larger total, so the test can tell which one the report sums.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-03-31')",
                "INSERT INTO tblCustomerCat (strCustCategory, strDesc) VALUES ('GEN', 'General')",
                "INSERT INTO tblCustomers (strCustCategory, strCustName, strCustDesc, strContact, strPhone, bitInactive) VALUES ('GEN', 'ACME', 'Acme Ltd', 'Ann', '031', 0)",
                "INSERT INTO tblCustomersT (strCustName, decPeriod1, decPeriod2, decPeriod3, decPeriod4) VALUES ('ACME', 100, 200, 300, 400)",
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate, decSubTotal, decTotal, bitHistoryTrans) VALUES ('INV1', 'ACME', '2026-02-10', 150, 172.5, 0), ('INV2', 'ACME', '2026-03-05', 100, 115, 0)"))

            Using main As New frmMain, frm As New frmRptCustSalesTargets
                mSystemVariables.MainForm = main
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptCustSalesTargetsSet)(frm,
                    Sub(setup)
                        ' The budget window runs from 1 February to 31 March.
                        setup.dtpStartBudget.Value = #2/1/2026#
                        setup.dtpFinishBudget.Value = #3/31/2026#
                    End Sub))
                mSystemVariables.MainForm = Nothing

                Dim row = ReportSetupRun.Field(Of arCustSalesTargets)(frm, "aReport").DsCustSalesTargets1.Tables("tblTargets").Rows.Cast(Of DataRow)().Single()
                ' The annual target is 100+200+300+400 = 1000. The period target of 500 matches
                ' the second and third periods, 200+300. Period sales of 150+100 = 250 come from
                ' decSubTotal; decTotal would give 287.5. Variance is 250-500 = -250.
                Assert.Equal({1000D, 500D, 250D, -250D}, {row("AnnualTarget"), row("PeriodTarget"), row("PeriodSales"), row("Variance")}.Select(Function(v) CDec(v)).ToArray())
            End Using
        End Sub

    End Class

End Namespace
