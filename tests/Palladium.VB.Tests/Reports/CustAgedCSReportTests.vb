' 001's customer aged call sheet (frmRptCustAgedCS with its setup frmRptCustAgedCSSetup): the setup's
' OK runs the report's own SQL against a CreateDB company on the SQL Server stand-in and ages each
' open transaction into the current / 1-30 / 31-60 / 61-90 / 91+ columns by its due date.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' Test classes in the "VBSqlServer" xUnit collection run one at a time. These tests need that
    ''' because each one overwrites shared module state such as mSystemVariables.cn and MainForm.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class CustAgedCSReportTests
        ''' <summary>
        ''' Fixture shared by the collection; each test asks it for a new company and connects to
        ''' that company.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub OpenInvoicesAreAgedByDueDateAndSettledOnesLeftOut()
            ' The session date is the day the aging counts from, so INV1, due 5 March, falls in
            ' the 1-30 column on 15 March.
            mSysVariables.dteSessionDate = #3/15/2026#
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            ' The company options 30, 60 and 90 set the column bounds. A due date still ahead
            ' lands in Amount1. INV3's invoice of 80 and its receipt of -80 leave nothing open.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblCoOpts (intRecPeriod1, intRecPeriod2, intRecPeriod3, bitARReceiptsOnSalesOrder) VALUES (30, 60, 90, 0)",
                "INSERT INTO tblCustomerCat (strCustCategory, strDesc) VALUES ('GEN', 'General')",
                "INSERT INTO tblCustomers (strCustCategory, strCustName, strCustDesc, strTerm, strPhone, strCellPhone, strFax, strEmail, strContact, bitCreditCtrl, decCreditLimit, bitCreditHold, decOpenOrders, decYTDPurch) VALUES ('GEN', 'ACME', 'Acme Ltd', '30 Days', '031', '082', '', 'a@acme', 'Ann', 0, 1000, 0, 0, 350)",
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, dteJournalDate, strInvDocID, strInvDepNumber, intTransType, dteDueDate) VALUES (1, 'ACME', '2026-02-03', 'INV1', 'INV1', 1, '2026-03-05'), (2, 'ACME', '2025-12-21', 'INV2', 'INV2', 1, '2026-01-20'), (3, 'ACME', '2026-01-10', 'INV3', 'INV3', 1, '2026-02-09'), (4, 'ACME', '2026-03-01', 'INV4', 'INV4', 1, '2026-03-31')",
                "INSERT INTO tblCustTransDT (lngCustTrID, decAmount, dteJournalDate, intTransType, bitReversed) VALUES (1, 100, '2026-02-03', 1, 0), (2, 250, '2025-12-21', 1, 0), (3, 80, '2026-01-10', 1, 0), (3, -80, '2026-02-20', 2, 0), (4, 40, '2026-03-01', 1, 0)"))

            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            Using main As New frmMain, frm As New frmRptCustAgedCS
                mSystemVariables.MainForm = main
                ' optNetValue is ticked in the setup before its OK. A Nothing result means the
                ' setup reported no error.
                Dim strError = ReportSetupRun.ShowWithSetup(Of frmRptCustAgedCSSetup)(frm, Sub(setup) setup.optNetValue.Checked = True)
                Assert.Null(strError)

                ' Sorting by DocNumber fixes the order as INV1, INV2, INV4, so the indexed checks
                ' below line up. INV3 nets to zero and is expected to be absent.
                Dim rows = frm.aReportDTExport.DsCustAgedCS1.Tables("tblCustomerAgedCS").Rows.Cast(Of DataRow)().OrderBy(Function(r) CStr(r("DocNumber"))).ToList()
                Assert.Equal({"INV1", "INV2", "INV4"}, rows.Select(Function(r) CStr(r("DocNumber"))).ToArray())
                ' INV1 is 10 days overdue, INV2 54 days, INV4 not yet due.
                Assert.Equal({0D, 100D, 0D, 0D, 0D}, {rows(0)("Amount1"), rows(0)("Amount2"), rows(0)("Amount3"), rows(0)("Amount4"), rows(0)("Amount5")}.Select(Function(v) CDec(v)).ToArray())
                Assert.Equal({0D, 0D, 250D, 0D, 0D}, {rows(1)("Amount1"), rows(1)("Amount2"), rows(1)("Amount3"), rows(1)("Amount4"), rows(1)("Amount5")}.Select(Function(v) CDec(v)).ToArray())
                ' INV4 is due 31 March, after the 15 March session date, so its 40 sits in the
                ' current column.
                Assert.Equal(40D, CDec(rows(2)("Amount1")))
                ' A rendered page shows the viewer built the report and did not just fill the
                ' dataset.
                Assert.True(frm.Viewer1.Document.Pages.Count > 0)
                ' Cleared inside the Using so the next test in the collection does not find this
                ' disposed main form.
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
