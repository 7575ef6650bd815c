' The General Ledger panel's reports (frmMain_Ledger's report items: trial balance, income statement,
' balance sheet, general ledger, cash book, taxes), each run from its setup in its viewer on the
' sample company (CreateDB and InstallCompany; its opening stock, 200 on the inventory account
' against retained earnings) with two journals posted through clGLEntry.uCommit: a cash sale
' (bank 1150 = sales 1000 + VAT output 150) and an expense paid from the bank (400).
' The report's totals agree with the ledger's. The departmental trial balance and income statement
' (frmRptTrialBalDept, frmRptIncomeDept: each opens its setup itself) take a third journal, posted in
' department 1000, apart from the rest; the comparative balance sheet (frmRptBalSheetComp) shows each
' column as at its own date.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Forms
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' Shares the SqlServerFixture with the other report classes and runs serially, because every
    ''' test here rewrites mSystemVariables and mSysVariables.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class LedgerReportsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Each test starts from a fresh sample company plus its own seed statements, then posts
        ''' the same two journals. Afterwards bank 1000 stands at 1150 − 400 = 750, sales 4000 at
        ''' 1000, VAT 2400 at 150 and rent 6000 at 400.
        ''' </summary>
        Private Sub CreatePostedSampleCompany(ParamArray strExtraSql() As String)
            AccountsTests.CreateSampleCompany(server, strExtraSql)
            ' SetConnectionString is called once the company exists and before anything reports on
            ' it.
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_ReportTimeout = 90
            ' The year and allowed dates are set before the posts, and the journal date that Post
            ' uses falls inside both ranges.
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSysVariables.dteLYStarted = #1/1/2025#
            mSysVariables.dteLYEnded = #12/31/2025#
            mSysVariables.dteEarliestAllowed = #1/1/2026#
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#
            ' Lines come in triples of account, amount and credit flag. Bank 1000 is debited with
            ' 1150, sales 4000 is credited with 1000 and VAT 2400 with 150, so the journal
            ' balances.
            Post("INV1", "Cash sale", 0, "1000", 1150D, False, "4000", 1000D, True, "2400", 150D, True)
            Post("PAY1", "Rent", 0, "6000", 400D, False, "1000", 400D, True)
        End Sub

        ''' <summary>One journal through clGLEntry.uCommit, its lines in department intDept: account, amount and credit flag per line.</summary>
        Private Shared Sub Post(ByVal strSource As String, ByVal strComment As String, ByVal intDept As Integer, ParamArray lines() As Object)
            ' The shared connection is opened only for this journal and closed in Finally, so the
            ' next Post or LedgerBalance can open it again. Opening a SqlConnection that is
            ' already open throws.
            mSystemVariables.cn.Open()
            Try
                Dim tx As SqlTransaction = mSystemVariables.cn.BeginTransaction()
                Dim GL As New clGLEntry(tx, #6/10/2026#, "ZAR", 1, False) With {.Source = strSource, .Comment = strComment}
                ' Steps by 3 over the flattened triples. A count that is not a multiple of 3 reads
                ' past the end of the array and throws IndexOutOfRangeException.
                For i As Integer = 0 To lines.Length - 1 Step 3
                    GL.AddEntry(CStr(lines(i)), CDec(lines(i + 1)), CBool(lines(i + 2)), strComment, intDept)
                Next
                GL.uCommit(True, False, False, 0)
                ' The transaction commits only after uCommit returns. If uCommit throws, closing
                ' the connection in Finally rolls back the uncommitted transaction.
                tx.Commit()
            Finally
                mSystemVariables.cn.Close()
            End Try
        End Sub

        ''' <summary>Opens the panel's report item as the landing page does (the item names the setup, the viewer opens).</summary>
        Private Shared Function OpenReport(Of TViewer As Form, TSetup As Form)(ByVal strItem As String, ByVal choose As Action(Of TSetup)) As TViewer
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                ' The panel item's Tag names the form it opens. Single throws unless exactly one
                ' item has this text.
                Dim strTag As String = CStr(panel.lvwReports.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = strItem).Tag)
                ' Passing True lets Activator use a non-public parameterless constructor.
                Dim viewer As TViewer = DirectCast(Activator.CreateInstance(GetType(TViewer), True), TViewer)
                ' Assert.StartsWith takes the expected start first, so the Tag must begin with the
                ' viewer's type name. This ties the panel item to the viewer the test builds.
                Assert.StartsWith(GetType(TViewer).Name, strTag)
                Assert.Null(ReportSetupRun.ShowWithSetup(Of TSetup)(viewer, choose))
                ' The viewer outlives main and the panel, which are disposed on leaving the Using.
                ' The caller owns the viewer and disposes it.
                Return viewer
            End Using
        End Function

        Private Shared Function Sum(ByVal table As DataTable, ByVal strColumn As String) As Decimal
            ' DBNull cells count as 0, and an empty table sums to 0.
            Return table.Rows.Cast(Of DataRow)().Sum(Function(r) If(IsDBNull(r(strColumn)), 0D, CDec(r(strColumn))))
        End Function

        Private Shared Function Rows(ByVal table As DataTable, ByVal strFormat As String, ParamArray strColumns() As String) As String()
            ' Each row becomes strFormat filled with the named columns in order: "{0}|{1:0.00}"
            ' over GLNumber 4000 and Balance 1000 gives "4000|1000.00". The rows keep the table's
            ' order.
            Return table.Rows.Cast(Of DataRow)().Select(Function(r) String.Format(strFormat, strColumns.Select(Function(c) r(c)).ToArray())).ToArray()
        End Function

        Private Shared Function LedgerBalance(ByVal strGLNumber As String) As Decimal
            mSystemVariables.cn.Open()
            Try
                ' Reads one account's stored decBalance, the figure each report is checked
                ' against.
                Using cmd As New SqlCommand("SELECT decBalance FROM tblAccounts WHERE intGLNumber = @SQGL", mSystemVariables.cn)
                    cmd.Parameters.AddWithValue("@SQGL", strGLNumber)
                    ' ExecuteScalar returns Nothing when no row matches, and CDec of Nothing is 0,
                    ' so a missing account reads as 0.
                    Return CDec(cmd.ExecuteScalar())
                End Using
            Finally
                mSystemVariables.cn.Close()
            End Try
        End Function

        <Fact>
        Public Sub IncomeStatementNetsToTheCurrentEarnings()
            CreatePostedSampleCompany()
            Using frm = OpenReport(Of frmRptIncome, frmRptIncomeSetup)("Income Statement", Sub(setup) setup.dtpFinish.Value = #6/30/2026#)
                Dim table As DataTable = ReportSetupRun.Field(Of arIncome)(frm, "aReport").DsBalSheet1.tblBalSheet
                ' Zero balances are dropped, which leaves sales 4000 at 1000 and rent 6000 at 400.
                Assert.Equal({"4000|1000.00", "6000|400.00"}, Rows(table, "{0}|{1:0.00}", "GLNumber", "Balance").Where(Function(r) Not r.EndsWith("|0.00")).ToArray())
                ' The Type 4 sum less the Type 5 sum must equal account 3100's stored balance,
                ' which is 600 in the balance sheet test. If Select finds no rows, CopyToDataTable
                ' throws InvalidOperationException, so both types must have rows.
                Assert.Equal(LedgerBalance("3100"), Sum(table.Select("Type = 4").CopyToDataTable(), "Balance") - Sum(table.Select("Type = 5").CopyToDataTable(), "Balance"))

                ' The profit lines as the report prints them: the gross profit after the cost of sales, then
                ' the operating profit after the expenses.
                Dim report = ReportSetupRun.Field(Of arIncome)(frm, "aReport")
                Dim footer = report.Sections("GroupFooterSection2")
                Dim oTotal = DirectCast(footer.Controls("GroupSeqTotal1"), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                Dim lines As New List(Of Decimal)
                ' The handler records the footer's total each time a visible footer is formatted.
                ' It must be added before Run so that it sees that pass.
                AddHandler footer.Format, Sub(s, e) If footer.Visible Then lines.Add(CDec(oTotal.Value))
                report.Run(False)
                ' The first two totals are 1000, the sales with no cost of sales, and then 600,
                ' after the 400 of rent.
                Assert.Equal({1000D, 600D}, lines.Take(2))
            End Using
        End Sub

        <Fact>
        Public Sub BalanceSheetShowsTheBalancesAsAtItsDate()
            CreatePostedSampleCompany()
            Using frm = OpenReport(Of frmRptBalSheet, frmRptBalSheetSetup)("Balance Sheet", Sub(setup) setup.dtpAsAt.Value = #6/30/2026#)
                Dim table As DataTable = ReportSetupRun.Field(Of arBalSheet)(frm, "aReport").DsBalSheet1.tblBalSheet
                ' The bank holds 750 (1150 − 400). Stock 1200 and retained earnings 3000 hold the
                ' opening 200, VAT holds 150, and current earnings 3100 holds the 600 of profit.
                ' All of them show as positive balances.
                Assert.Equal({"1000|750.00", "1200|200.00", "2400|150.00", "3000|200.00", "3100|600.00"}, Rows(table, "{0}|{1:0.00}", "GLNumber", "Balance").Where(Function(r) Not r.EndsWith("|0.00")).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub GeneralLedgerListsTheAccountsJournalLines()
            CreatePostedSampleCompany()
            Using frm = OpenReport(Of frmRptGeneral, frmRptGeneralSetup)("General Ledger",
                Sub(setup)
                    setup.dtpStart.Value = #1/1/2026#
                    setup.dtpFinish.Value = #6/30/2026#
                End Sub)
                Dim table As DataTable = ReportSetupRun.Field(Of arGeneral)(frm, "aReport").DsGeneral1.tblGeneral
                ' Only rows with a positive Journal are kept. The five that remain are the two
                ' posts' lines, each debit or credit on the side Post gave it.
                Assert.Equal({"1000|INV1|1150.00|0.00", "2400|INV1|0.00|150.00", "4000|INV1|0.00|1000.00", "1000|PAY1|0.00|400.00", "6000|PAY1|400.00|0.00"},
                             Rows(table.Select("Journal > 0").CopyToDataTable(), "{0}|{1}|{2:0.00}|{3:0.00}", "Account", "Source", "Debits", "Credits"))
                ' Across every row, including the ones the filter above dropped, debits equal
                ' credits.
                Assert.Equal(Sum(table, "Debits"), Sum(table, "Credits"))
                ' The bank's Amount column sums to its ledger balance, 750.
                Assert.Equal(LedgerBalance("1000"), Sum(table.Select("Account = '1000'").CopyToDataTable(), "Amount"))
            End Using
        End Sub

        <Fact>
        Public Sub GeneralLedgerOmittingQuietAccountsKeepsAnOverdrawnBankBroughtForward()
            ' More rent than the bank holds: the bank is brought forward overdrawn, with no posting in the period.
            CreatePostedSampleCompany()
            ' This third journal takes 1000 from the bank's 750, leaving −250. It is dated before
            ' the report's start, so the bank has no posting inside the period.
            Post("PAY2", "Rent", 0, "6000", 1000D, False, "1000", 1000D, True)
            Using frm = OpenReport(Of frmRptGeneral, frmRptGeneralSetup)("General Ledger",
                Sub(setup)
                    setup.dtpStart.Value = #6/11/2026#
                    setup.dtpFinish.Value = #6/30/2026#
                    ' With quiet accounts omitted, the bank must still show, because its
                    ' brought-forward balance is not zero.
                    setup.chkOmitClosingBal.Checked = True
                End Sub)
                Dim table As DataTable = ReportSetupRun.Field(Of arGeneral)(frm, "aReport").DsGeneral1.tblGeneral
                ' Exactly one bank row is expected, carrying −250.
                Assert.Equal({"1000|-250.00"}, Rows(table, "{0}|{1:0.00}", "Account", "Amount").Where(Function(r) r.StartsWith("1000|")).ToArray())
            End Using
        End Sub

        ''' <summary>Clicks the viewer's page where its report links to strLink, as the user clicks the linked text.</summary>
        Private Shared Sub ClickLink(ByVal viewer As GrapeCity.ActiveReports.Viewer.Win.Viewer, ByVal strLink As String)
            Dim page = viewer.Document.Pages(0)
            ' Scans the first page on a grid of one twentieth of a unit and takes the first point
            ' whose hyperlink equals strLink; First throws if no point does. The point is turned
            ' into pixels at 96 per unit with integer division, so x = 30 (1.5 units) becomes 144.
            Dim at = (From x In Enumerable.Range(0, CInt(page.Width * 20)) From y In Enumerable.Range(0, CInt(page.Height * 20))
                      Where page.HyperLinkAt(New Drawing.PointF(x / 20.0F, y / 20.0F)) = strLink Select New Drawing.Point(x * 96 \ 20, y * 96 \ 20)).First()
            ' OnMouseClick is protected, so reflection calls it on the viewer's inner control with
            ' a single left click at that point.
            GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
                Invoke(viewer.Controls(0).Controls(0), {New MouseEventArgs(MouseButtons.Left, 1, at.X, at.Y, 0)})
        End Sub

        <Fact>
        Public Sub GeneralLedgerDrillsDownToTheJournalEntryAndIsExported()
            ' A third journal, kept as journal entry JE-000000001 as frmJournalEntry records it.
            CreatePostedSampleCompany("INSERT INTO tblJournalEntryDoc (strJEDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strComment, strCurrency, decExchange) VALUES ('JE-000000001', 3, '2026-06-10', '2026-06-10', 'Admin', 'Accrual', 'ZAR', 1)")
            ' The seeded document has lngJourID 3, and the link clicked below is "3", so this post
            ' must become journal 3, after the two posted in CreatePostedSampleCompany.
            Post("JE-000000001", "Accrual", 0, "6000", 50D, False, "2400", 50D, True)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            Using frm = OpenReport(Of frmRptGeneral, frmRptGeneralSetup)("General Ledger", Sub(setup) setup.dtpFinish.Value = #6/30/2026#)
                ' The entry's amount opens its journal, and the journal's line its document.
                DialogPlay.Play(Sub() ClickLink(frm.Viewer1, "3"), Function(dlg) False)
                ' Single demands exactly one open journal report, which the Using then disposes.
                Using journal As frmRptJournal = Application.OpenForms.OfType(Of frmRptJournal)().Single()
                    DialogPlay.Play(Sub() ClickLink(journal.Viewer1, "JE-000000001,0,0,3"), Function(dlg) False)
                End Using
                ' The second click must open the journal entry form on the seeded document's
                ' number.
                Using doc As frmJournalEntry = Application.OpenForms.OfType(Of frmJournalEntry)().Single()
                    Assert.Equal("JE-000000001", doc.txtDocNumber.Text)
                End Using
                ' One second is taken off so that a file stamped within the same second as Now
                ' still passes the filter below.
                Dim dteExport As Date = Date.Now.AddSeconds(-1)
                ' The file is written to the temp folder, then handed to the desktop to open, which this
                ' machine has none of (its error is shown and closed).
                DialogPlay.Play(Sub() frm.tsmExport_PDF.PerformClick(),
                    Function(dlg)
                        Dim err As frmErrorDialog = TryCast(dlg, frmErrorDialog)
                        ' Only the error dialog naming Win32Exception is accepted and closed with
                        ' OK. Any other dialog is left unhandled.
                        If err Is Nothing OrElse err.txtErrorResolve.Text <> GetType(System.ComponentModel.Win32Exception).FullName Then Return False
                        err.DialogResult = DialogResult.OK
                        Return True
                    End Function)
                ' The time filter skips files written before this test. Single requires exactly
                ' one new export, and every match is deleted afterwards.
                Dim files = New IO.DirectoryInfo(IO.Path.GetTempPath()).GetFiles("* - General Ledger_*.pdf").Where(Function(f) f.LastWriteTime >= dteExport).ToList()
                Assert.True(files.Single().Length > 0)
                files.ForEach(Sub(f) f.Delete())
            End Using
        End Sub

        <Fact>
        Public Sub CashBookShowsTheBanksReceiptsAndPayments()
            CreatePostedSampleCompany()
            Using frm = OpenReport(Of frmRptCashBook, frmRptCashBookSetup)("Cash Book",
                Sub(setup)
                    setup.dtpStart.Value = #1/1/2026#
                    setup.dtpFinish.Value = #6/30/2026#
                    setup.lvwAccounts.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "1000").Selected = True
                End Sub)
                Dim table As DataTable = ReportSetupRun.Field(Of arCashBook)(frm, "aReport").DsCashBook1.tblCashBook
                ' The brought-forward amount is 0, payments are −400 and receipts are 1150.
                Assert.Equal({"BalanceForward|0.00", "Payments|-400.00", "Receipts|1150.00"}, Rows(table, "{0}|{1:0.00}", "DebitCredit", "Amount"))
                ' The three amounts sum to the bank's ledger balance, 1150 − 400 = 750.
                Assert.Equal(LedgerBalance("1000"), Sum(table, "Amount"))
            End Using
        End Sub

        <Fact>
        Public Sub CashBookOnAllAccountsLeavesAnEarlierSearchAside()
            ' A second bank account, 1010, with no postings, gives the search something to narrow
            ' to.
            CreatePostedSampleCompany("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitBank) VALUES ('1010', 'Petty Cash', 1, 1, 2, 'ZAR', 1)")
            Dim strListed As String = Nothing
            Using frm = OpenReport(Of frmRptCashBook, frmRptCashBookSetup)("Cash Book",
                Sub(setup)
                    setup.dtpStart.Value = #1/1/2026#
                    setup.dtpFinish.Value = #6/30/2026#
                    setup.optSearch.Checked = True
                    setup.txtSearch.Text = "Petty"
                    setup.optAll.Checked = True
                    ' The list is read inside the setup after switching to All, so it captures
                    ' what All leaves listed.
                    strListed = String.Join("|", setup.lvwAccounts.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                End Sub)
                ' Both banks are listed, so the earlier search for "Petty" no longer filters the
                ' list.
                Assert.Equal("1000|1010", strListed)
                ' Account 1010 has no postings, so the total over all banks still equals account
                ' 1000's balance.
                Assert.Equal(LedgerBalance("1000"), Sum(ReportSetupRun.Field(Of arCashBook)(frm, "aReport").DsCashBook1.tblCashBook, "Amount"))
            End Using
        End Sub

        <Fact>
        Public Sub TaxSummaryAgreesWithTheTaxAccount()
            ' The sale's tax record, as the sales invoice keeps it beside its journal.
            CreatePostedSampleCompany(
                "INSERT INTO tblTax (dteJournalDate, lngJournalID, strDocNumber, decVAT, decTotal, intModule, intType, strVendCustName, lngTaxID) VALUES ('2026-06-10', 1, 'INV1', 150, 1150, 1, 1, 'Cash', 1)",
                "INSERT INTO tblTaxDT (strTaxName, intStatus, bitRefundable, intType, decAmtSubTax, decTaxAmt, decTotOthTax, lngTaxID, intLine, strTaxCode) VALUES ('VAT', 0, 1, 1, 1000, 150, 0, 1, 1, 'S')")
            Using frm = OpenReport(Of frmRptTaxes, frmRptTaxesSetup)("Taxes", Sub(setup) setup.dtpFinish.Value = #6/30/2026#)
                Dim table As DataTable = ReportSetupRun.Field(Of arTaxSummary)(frm, "aReport").DsTaxSum1.tblTax
                ' One VAT row is expected: 1000 subject to tax and 150 of tax.
                Assert.Equal({"VAT|1000.00|150.00"}, Rows(table, "{0}|{1:0.00}|{2:0.00}", "TaxName", "AmtSubToTax", "TaxAmount"))
                ' The summary's tax equals the VAT account's balance, 150.
                Assert.Equal(LedgerBalance("2400"), Sum(table, "TaxAmount"))
            End Using
        End Sub

        <Fact>
        Public Sub TrialBalanceDebitsEqualCreditsAndShowTheAccountsBalances()
            CreatePostedSampleCompany()
            Using frm = OpenReport(Of frmRptTrialBal, frmRptTrialBalSetup)("Trial Balance", Sub(setup) setup.dtpAsAt.Value = #6/30/2026#)
                Dim table As DataTable = ReportSetupRun.Field(Of arTrialBal)(frm, "aReport").DsTrialBal1.tblTrialBal
                ' Only non-zero rows are compared, each balance on its natural side.
                Assert.Equal({"1000|750.00|0.00", "1200|200.00|0.00", "2400|0.00|150.00", "3000|0.00|200.00", "4000|0.00|1000.00", "6000|400.00|0.00"},
                             table.Rows.Cast(Of DataRow)().Where(Function(r) CDec(r("Debits")) <> 0 OrElse CDec(r("Credits")) <> 0).
                                 Select(Function(r) String.Format("{0}|{1:0.00}|{2:0.00}", r("AcctNumber"), r("Debits"), r("Credits"))).ToArray())
                ' Debits are 750 + 200 + 400 = 1350 and credits are 150 + 200 + 1000 = 1350.
                Assert.Equal(1350D, Sum(table, "Debits"))
                Assert.Equal(1350D, Sum(table, "Credits"))
            End Using
        End Sub

        <Fact>
        Public Sub DepartmentReportsSplitTheDepartmentFromTheRest()
            CreatePostedSampleCompany("INSERT INTO tblDepartments (intDept, strDesc, bitInactive) VALUES (1000, 'Shop', 0)")
            ' Departments are enabled only for the posting in department 1000. The Finally
            ' switches them off so no later test inherits the setting.
            mSystemVariables.PL_DepartmentsEnabled = True
            Try
                ' Debits rent 6000 with 200 and credits bank 1000 with 200, both in department
                ' 1000.
                Post("DEP1", "Shop rent", 1000, "6000", 200D, False, "1000", 200D, True)
            Finally
                mSystemVariables.PL_DepartmentsEnabled = False
            End Try
            ' These forms are built directly rather than through OpenReport.
            Using frm As New frmRptTrialBalDept
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptTrialBalDeptSet)(frm,
                    Sub(setup)
                        setup.lvwDepartment.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "1000").Selected = True
                    End Sub))
                Dim table As DataTable = ReportSetupRun.Field(Of arTrialBalDept)(frm, "aReport").DsTrialBalDept1.tblTrialBal
                ' The first pair of columns is department 1000, the second pair is the rest, and
                ' the third pair is their net. The bank has 200 credited in the department against
                ' 750 elsewhere, netting to a 550 debit. Rent has 200 plus 400, giving 600.
                Assert.Equal({"1000|0.00|200.00|750.00|0.00|550.00|0.00", "1200|0.00|0.00|200.00|0.00|200.00|0.00", "2400|0.00|0.00|0.00|150.00|0.00|150.00", "3000|0.00|0.00|0.00|200.00|0.00|200.00", "4000|0.00|0.00|0.00|1000.00|0.00|1000.00", "6000|200.00|0.00|400.00|0.00|600.00|0.00"},
                             Rows(table, "{0}|{1:0.00}|{2:0.00}|{3:0.00}|{4:0.00}|{5:0.00}|{6:0.00}", "AcctNumber", "Debits", "Credits", "DebitsNoDept", "CreditsNoDept", "DebitsTotal", "CreditsTotal").Where(Function(r) Not r.EndsWith("|0.00|0.00|0.00|0.00|0.00|0.00")).ToArray())
                ' The bank's net total matches its ledger balance after the third journal, 550.
                Assert.Equal(LedgerBalance("1000"), CDec(table.Select("AcctNumber = '1000'")(0)("DebitsTotal")))
            End Using
            Using frm As New frmRptIncomeDept
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptIncomeDeptSet)(frm,
                    Sub(setup)
                        setup.dtpFinish.Value = #6/30/2026#
                        setup.lvwDepartment.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "1000").Selected = True
                    End Sub))
                Dim table As DataTable = ReportSetupRun.Field(Of arIncomeDept)(frm, "aReport").DsBalSheet1.tblBalSheet
                ' The department's income statement holds only its own 200 of rent.
                Assert.Equal({"6000|200.00"}, Rows(table, "{0}|{1:0.00}", "GLNumber", "Balance").Where(Function(r) Not r.EndsWith("|0.00")).ToArray())
            End Using
        End Sub

        <Fact>
        Public Sub ComparativeBalanceSheetShowsEachColumnAsAtItsDate()
            CreatePostedSampleCompany()
            Using frm As New frmRptBalSheetComp
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptBalSheetCompSetup)(frm,
                    Sub(setup)
                        ' optCurrentYear2 is checked before the two dates are set. The second date
                        ' falls before the journals.
                        setup.optCurrentYear2.Checked = True
                        setup.dtpAsAt1.Value = #6/30/2026#
                        setup.dtpAsAt2.Value = #6/1/2026#
                    End Sub))
                Dim table As DataTable = ReportSetupRun.Field(Of arBalSheetComp)(frm, "aReport").DsBalSheetComp1.Tables(0)
                ' The first column carries everything as at its date. The second column, dated
                ' before the posts, shows only the opening stock of 200 against retained earnings.
                Assert.Equal({"1000|750.00|0.00", "1200|200.00|200.00", "2400|150.00|0.00", "3000|200.00|200.00", "3100|600.00|0.00"}, Rows(table, "{0}|{1:0.00}|{2:0.00}", "GLNumber", "Balance", "BalancePer2").Where(Function(r) Not r.EndsWith("|0.00|0.00")).ToArray())
            End Using
        End Sub

        ''' <summary>
        ''' The journal entry's financial preview (winFinancialReportPreview: WPF, so its code is run as its
        ''' LoadQuery runs it, with the window's segment filter made without its WPF constructor): a saved
        ''' journal (RENT, not posted) is shown apart and on top of what is posted as at the date.
        ''' </summary>
        <Fact>
        Public Sub FinancialPreviewAddsTheJournalToThePostedBalances()
            ' The saved journal RENT debits 6000 and credits 1000 with 400, and it is never
            ' posted.
            CreatePostedSampleCompany("INSERT INTO tblJournalEntryDocREDT (strREName, intGLNumber, decDebits, decCredits) VALUES ('RENT', '6000', 400, 0), ('RENT', '1000', 0, 400)")
            ' GetUninitializedObject makes the filter without running its constructor, so no WPF
            ' is set up. The preview writes its result into the filter's myDataSet, which is read
            ' late-bound because filter is typed Object.
            Dim filter As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(clFinancialReportPreview).Assembly.GetType("NorreLio.PalladiumEnterprise.ucRptSegmentFilter", True))
            ' Constructing clFinancialReportPreview runs the query. Its arguments name the report,
            ' the saved journal and the as-at date.
            Activator.CreateInstance(GetType(clFinancialReportPreview), "TrialBalance", "", "RENT", #6/30/2026#, filter, False, False, 0L)
            Dim table As DataTable = CType(filter.myDataSet, DataSet).Tables(0)
            ' The decSum columns add the saved journal to the posted balances and net each account
            ' to one side. The bank's 750 debit less the 400 credit gives a 350 debit, and rent's
            ' 400 plus 400 gives 800.
            Assert.Equal({"1000|750.00|0.00|0.00|400.00|350.00|0.00", "1200|200.00|0.00|0.00|0.00|200.00|0.00", "2400|0.00|150.00|0.00|0.00|0.00|150.00", "3000|0.00|200.00|0.00|0.00|0.00|200.00", "4000|0.00|1000.00|0.00|0.00|0.00|1000.00", "6000|400.00|0.00|400.00|0.00|800.00|0.00"},
                         Rows(table, "{0}|{1:0.00}|{2:0.00}|{3:0.00}|{4:0.00}|{5:0.00}|{6:0.00}", "intGLNumber", "Debits", "Credits", "decJDebit", "decJCredit", "decSumDebit", "decSumCredit"))
            ' The net debits, 350 + 200 + 800 = 1350, equal the credits, 150 + 200 + 1000 = 1350.
            Assert.Equal(Sum(table, "decSumDebit"), Sum(table, "decSumCredit"))
            Activator.CreateInstance(GetType(clFinancialReportPreview), "Balancesheet", "", "RENT", #6/30/2026#, filter, False, False, 0L)
            table = CType(filter.myDataSet, DataSet).Tables(0)
            ' Accounts without a journal line have empty journal columns, which format as nothing.
            ' The bank's 750 less the journal's 400 leaves 350.
            Assert.Equal({"2400|150.00|||150.00|0.00", "1200|200.00|||200.00|0.00", "3000|200.00|||200.00|0.00", "3100|600.00|||600.00|0.00", "1000|750.00|0.00|400.00|350.00|0.00"},
                         Rows(table.Select("Balance <> 0 OR decJDebit <> 0 OR decJCredit <> 0").CopyToDataTable(), "{0}|{1:0.00}|{2:0.00}|{3:0.00}|{4:0.00}|{5:0.00}", "intGLNumber", "Balance", "decJDebit", "decJCredit", "decSumDebit", "decSumCredit"))
            ' The income statement takes a start date and a finish date in place of one as-at
            ' date.
            Activator.CreateInstance(GetType(clFinancialReportPreview), "IncomeStatement", "", "RENT", #1/1/2026#, #6/30/2026#, filter, False, False, 0L)
            table = CType(filter.myDataSet, DataSet).Tables(0)
            ' Groups as arFinancialPreview titles them: 0 revenue, 2 other income, 1 cost of sales, 3 expenses.
            Assert.Equal({"4000|0|1000.00|||1000.00", "4100|2|0.00|||0.00", "5000|1|0.00|||0.00", "6000|3|400.00|400.00|0.00|800.00"}, Rows(table, "{0}|{1}|{2:0.00}|{3:0.00}|{4:0.00}|{5:0.00}", "intGLNumber", "GroupSeq", "Balance", "decJDebit", "decJCredit", "decSumDebit"))
        End Sub

        <Fact>
        Public Sub DocumentTransactionsListTheDocumentsOfThePeriod()
            ' The sale and the rent as their documents keep them beside their journals (1 and 2).
            CreatePostedSampleCompany(
                "INSERT INTO tblInvoiceDoc (strInvDocID, dteSystemDate, dteJournalDate, strUserName, lngJourID, strCustName, decTotal, bitHistoryTrans) VALUES ('INV1', '2026-06-10', '2026-06-10', 'Admin', 1, 'Cash Customer', 1150, 0)",
                "INSERT INTO tblVendPay (strSource, dteSystemDate, dteJournalDate, strUserName, lngJourID, strVendName, decAmount, bitReversed, bitReversal) VALUES ('PAY1', '2026-06-10', '2026-06-10', 'Admin', 2, 'Acme Supplies', 400, 0, 0)")
            Using frm As New frmRptDocTrans
                ' optDocDate picks documents by date, and both documents' dates fall inside the
                ' range.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptDocTransSetup)(frm,
                    Sub(setup)
                        setup.optDocDate.Checked = True
                        setup.dtpStart.Value = #6/1/2026#
                        setup.dtpFinish.Value = #6/30/2026#
                    End Sub))
                Dim table As DataTable = ReportSetupRun.Field(Of arDocTrans)(frm, "aReport").DsDocTrans1.tblDocTrans
                ' Each document shows under its kind, with its journal number and total. The name
                ' column repeats the name on both sides of " - ".
                Assert.Equal({"Invoices|INV1|1|Cash Customer - Cash Customer|1150.00", "Payments|PAY1|2|Acme Supplies - Acme Supplies|400.00"},
                             Rows(table, "{0}|{1}|{2}|{3}|{4:0.00}", "Source", "Document", "Journal", "CustVend Name", "Total"))
            End Using
        End Sub

        <Fact>
        Public Sub BudgetAnalysisTakesWhatIsSpentAndCommittedFromTheBudget()
            ' June's budget for the expense account, an open order and an open requisition charging it.
            CreatePostedSampleCompany(
                "INSERT INTO tblAcctBudgets (intGLNumber, decPeriod5, decPeriod6) VALUES ('6000', 500, 1000)",
                "INSERT INTO tblOrderDocP (strOrdPDocID, intDocType, bitCleared, dteJournalDate) VALUES ('PO1', 1, 0, '2026-06-12'), ('RQ1', 2, 0, '2026-06-13')",
                "INSERT INTO tblOrderDocPDT (strOrdPDocID, intLineNo, strPartNumber, decLineTotExc) VALUES ('PO1', 1, '6000', 200), ('RQ1', 1, '6000', 50)")
            ' The range covers the sixth period, whose budget is decPeriod6, 1000. The 500 in
            ' decPeriod5 is left out.
            Using frm As New frmRptBudgetAnalysis
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptBudgetAnalysisSetup)(frm,
                    Sub(setup)
                        setup.dtpStart.Value = #6/1/2026#
                        setup.dtpFinish.Value = #6/30/2026#
                    End Sub))
                Dim table As DataTable = ReportSetupRun.Field(Of arBudgetAnalysis)(frm, "aReport").DsBudgetAnalysis1.tblBudgetAnalysis
                ' Available is the budget less spent and committed: 1000 − 400 − 200 = 400. The
                ' requisition's 50 shows as Required, not as committed.
                Assert.Equal({"6000|General Expenses|1000.00|400.00|200.00|400.00|50.00"},
                             Rows(table, "{0}|{1}|{2:0.00}|{3:0.00}|{4:0.00}|{5:0.00}|{6:0.00}", "PartNumber", "Description", "Budget", "Spent", "Committed", "Available", "Required"))
                ' Spent equals the rent account's ledger balance, 400.
                Assert.Equal(LedgerBalance("6000"), CDec(table.Rows(0)("Spent")))
            End Using
        End Sub

    End Class

End Namespace
