' The AR and AP panels' reports (frmMain_AR, frmMain_AP): customer and vendor aged, customer and
' vendor transactions, each opened from its panel item as the landing page
' does and run from its setup on the sample company (CreateDB + InstallCompany) with posted
' documents: Blue Bay Traders owes 115.00 on a June invoice and 150.00 on an April one (200.00 less
' a receipt of 50.00); Acme Supplies is owed 230.00 on a June supplier invoice. The reports' totals
' agree with the customer's and vendor's balances. Customer statements run up to the Crystal load
' (no .rpt); pending sales orders show what is still to deliver.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' This class shares the VBSqlServer fixture; its tests run one at a time, which the shared
    ''' globals set by CreateSample need.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ReceivablesPayablesReportsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>The sample company with the documents above posted, and any further rows.</summary>
        Friend Shared Sub CreateSample(ByVal server As SqlServerFixture, ParamArray strExtraSql() As String)
            ' Climbs from the test output folder until a parent holds the company install script
            ' in the source tree; if none does, Parent becomes Nothing and the next check throws.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            ' Splits the script at lines holding only GO, in any case, since GO is a batch
            ' separator for SQL tools rather than T-SQL; Multiline makes ^ and $ match at each
            ' line.
            Dim batches As New List(Of String)(Regex.Split(File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql")), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' Two unsettled customer invoices of transaction type 1, for 115 and 200, each due a
            ' month after posting; those due dates drive the aging.
            batches.Add("INSERT INTO tblCustTrans (lngCustTrID, strCustName, dteSystemDate, dteJournalDate, strUserName, strInvDocID, strInvDepNumber, intTransType, decInvAmount, strCurrency, bitIsForeign, decExchange, bitSettled, dteDueDate) VALUES " &
                        "(1, 'Blue Bay Traders', '2026-06-01', '2026-06-01', 'Administrator', 'INV-000000001', 'Order 77', 1, 115, 'ZAR', 0, 1, 0, '2026-07-01'), " &
                        "(2, 'Blue Bay Traders', '2026-04-01', '2026-04-01', 'Administrator', 'INV-000000002', 'Order 70', 1, 200, 'ZAR', 0, 1, 0, '2026-05-01')")
            ' The third detail line is the receipt: -50 with type 2 against transaction 2, so the
            ' older invoice owes 150 and the customer owes 115 + 150 = 265.
            batches.Add("INSERT INTO tblCustTransDT (dteJournalDate, lngCustTrID, decAmount, intTransType, bitReversed, decAmountF, bitIsForeign, decAmtOwingAtTime) VALUES " &
                        "('2026-06-01', 1, 115, 1, 0, 0, 0, 115), ('2026-04-01', 2, 200, 1, 0, 0, 0, 200), ('2026-05-20', 2, -50, 2, 0, 0, 0, 200)")
            ' The stored balance has to agree with the postings (115 + 200 - 50 = 265), since the
            ' reports' totals are checked against it.
            batches.Add("UPDATE tblCustomers SET decBalDue = 265 WHERE strCustName = 'Blue Bay Traders'")
            ' One vendor invoice of 230; its detail line and stored balance follow and agree with
            ' it.
            batches.Add("INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteSystemDate, dteJournalDate, strUserName, strInvPDocID, strInvDepNumber, intTransType, decInvAmount, strCurrency, bitIsForeign, decExchange, bitSettled, dteDueDate) " &
                        "VALUES (1, 'Acme Supplies', '2026-06-01', '2026-06-01', 'Administrator', 'PI-000000001', 'A-1001', 1, 230, 'ZAR', 0, 1, 0, '2026-07-01')")
            batches.Add("INSERT INTO tblVendTransDT (dteJournalDate, lngVendTrID, decAmount, intTransType, bitReversed, decAmountF, bitIsForeign, decAmtOwingAtTime) VALUES ('2026-06-01', 1, 230, 1, 0, 0, 0, 230)")
            batches.Add("UPDATE tblVendors SET decBalDue = 230 WHERE strVendName = 'Acme Supplies'")
            ' Extra rows go in after the install script and the sample postings, so they can refer
            ' to the sample customer.
            batches.AddRange(strExtraSql)
            ' Sets 30, 60 and 90 day aging periods for both receivables and payables; these
            ' periods produce the 31 - 60 heading checked later.
            batches.Add("UPDATE tblCoOpts SET intRecPeriod1 = 30, intRecPeriod2 = 60, intRecPeriod3 = 90, intPayPeriod1 = 30, intPayPeriod2 = 60, intPayPeriod3 = 90")
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            ' Hands the same connection string to ManageConnectionString, so code going through it
            ' reaches the same new company as cn.
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_ReportTimeout = 90
            ' Reports and setups run as Administrator, with that user's settings loaded through
            ' the new connection.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            ' The as-at date for aging is 45 days past the older invoice's due date and before the
            ' newer one's, so one invoice is overdue and one is current.
            mSysVariables.dteSessionDate = #6/15/2026#
        End Sub

        ''' <summary>Opens the panel's report item as the landing page does (the item names the setup, its viewer opens); a run the program stops shows the expected error.</summary>
        Friend Shared Function OpenReport(Of TViewer As Form, TSetup As Form)(ByVal panel As Form, ByVal strItem As String, ByVal choose As Action(Of TSetup), Optional ByVal strExpected As String = Nothing) As TViewer
            ' Find searches all nested controls, and Single throws unless exactly one item's text
            ' contains strItem, so the item text must be unique in the panel.
            Dim lvw As ListView = DirectCast(panel.Controls.Find("lvwReports", True)(0), ListView)
            Dim strTag As String = CStr(lvw.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.Contains(strItem)).Tag)
            ' The item's tag must begin with the viewer type's name, which checks that the panel
            ' item would open the same viewer the test builds.
            Assert.StartsWith(GetType(TViewer).Name, strTag)
            ' CreateInstance with nonPublic set to True also reaches a viewer whose parameterless
            ' constructor is not public.
            Dim viewer As TViewer = DirectCast(Activator.CreateInstance(GetType(TViewer), True), TViewer)
            Dim strError As String = ReportSetupRun.ShowWithSetup(Of TSetup)(viewer, choose)
            ' strExpected is Nothing when the run should succeed; the failure message names the
            ' viewer and the error it hit.
            Assert.True(strError = strExpected, GetType(TViewer).Name & ": " & strError)
            Return viewer
        End Function

        ''' <summary>
        ''' Fills placeholders {0}, {1} and so on with the columns in the order given, so each row
        ''' compares as one string.
        ''' </summary>
        Private Shared Function Rows(ByVal table As DataTable, ByVal strFormat As String, ParamArray strColumns() As String) As String()
            Return table.Rows.Cast(Of DataRow)().Select(Function(r) String.Format(strFormat, strColumns.Select(Function(c) r(c)).ToArray())).ToArray()
        End Function

        <Fact>
        Public Sub AgedAndTransactionReportsAgreeWithTheBalances()
            CreateSample(server)
            Using main As New frmMain, ar As New frmMain_AR, ap As New frmMain_AP
                ' Report forms reach the main form through this global; the Finally block clears
                ' it so no later test sees a disposed form.
                mSystemVariables.MainForm = main
                Try
                    ' Customer aged, summary by due date as at 15 June: INV1 is not due yet, INV2
                    ' is 45 days overdue (31 - 60).
                    Using frm = OpenReport(Of frmRptCustAgedR, frmRptCustAgedRSet)(ar, "Aged", Sub(s) s.optSummary.Checked = True)
                        ' The summary layout is held in the viewer's aReportG field, which
                        ' ReportSetupRun.Field reads by name.
                        Dim rpt = ReportSetupRun.Field(Of arCustAgedRGSum)(frm, "aReportG")
                        ' 265 splits as 115 in Amount1, not yet due, plus 150 in Amount3, the
                        ' column whose heading is Period3.
                        Assert.Equal({"Blue Bay Traders 265.00 115.00 0.00 150.00 0.00 0.00"}, Rows(rpt.DsCustAgedRGSum1.Tables("tblCustomerAged"), "{0} {1:0.00} {2:0.00} {3:0.00} {4:0.00} {5:0.00} {6:0.00}", "Name", "AmountTotal", "Amount1", "Amount2", "Amount3", "Amount4", "Amount5"))
                        Assert.Equal("31 - 60 Over", rpt.Period3.Value)
                        Assert.True(frm.Viewer1.Document.Pages.Count > 0)
                    End Using
                    ' The detail lists each open line: the April invoice with its receipt.
                    Using frm = OpenReport(Of frmRptCustAgedR, frmRptCustAgedRSet)(ar, "Aged", Sub(s) s.optDetail.Checked = True)
                        Dim rpt = ReportSetupRun.Field(Of arCustAgedRG)(frm, "aReportDTG")
                        ' The rows are sorted ordinally because their order is not what is
                        ' checked; the receipt is a line of its own under the older invoice's
                        ' number, and neither of that invoice's lines has anything in Amount1.
                        Assert.Equal({"INV-000000001 115.00 115.00", "INV-000000002 -50.00 0.00", "INV-000000002 200.00 0.00"}, Rows(rpt.DsCustAgedRG1.Tables("tblCustomerAged"), "{0} {1:0.00} {2:0.00}", "DocNumber", "AmountTotal", "Amount1").OrderBy(Function(s) s, StringComparer.Ordinal))
                    End Using
                    ' Customer transactions for the year: balance forward, the postings, the running balance.
                    Using frm = OpenReport(Of frmRptCustTrans, frmRptCustTransSetup)(ar, "Transactions",
                        Sub(s)
                            s.optAll.Checked = True
                            s.dtpFrom.Value = #1/1/2026#
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arCustTran)(frm, "aReport")
                        ' The running balance goes 0 forward, 200 after the older invoice, 150
                        ' after the receipt and 265 after the newer invoice, ending at the stored
                        ' balance; rows for other customers are filtered out.
                        Assert.Equal({"Blue Bay Traders Balance Forward 0.00", "Blue Bay Traders Invoice 200.00", "Blue Bay Traders Receipt 150.00", "Blue Bay Traders Invoice 265.00"},
                                     Rows(rpt.DsCustTran1.Tables("CustomerTransactions"), "{0} {1} {2:0.00}", "Customername", "Transaction", "Balance").Where(Function(s) s.StartsWith("Blue Bay")).ToArray())
                    End Using
                    ' Vendor aged and vendor transactions.
                    Using frm = OpenReport(Of frmRptVendorAgedR, frmRptVendorAgedRSet)(ap, "Aged", Sub(s) s.optSummary.Checked = True)
                        Dim rpt = ReportSetupRun.Field(Of arVendAgedRGSum)(frm, "aReportG")
                        ' The vendor invoice is not yet due at the session date, so all 230 falls
                        ' in Amount1.
                        Assert.Equal({"Acme Supplies 230.00 230.00"}, Rows(rpt.DsVendorAgedRGSum1.Tables("tblVendorAged"), "{0} {1:0.00} {2:0.00}", "Name", "AmountTotal", "Amount1"))
                    End Using
                    Using frm = OpenReport(Of frmRptVendorTrans, frmRptVendorTransSetup)(ap, "Transactions",
                        Sub(s)
                            s.optAll.Checked = True
                            s.dtpFrom.Value = #1/1/2026#
                        End Sub)
                        Dim rpt = ReportSetupRun.Field(Of arVendorTran)(frm, "aReport")
                        ' The vendor report's dataset and table carry the customer names; the
                        ' balance-forward row is dropped, leaving the invoice with 230 credit and
                        ' 230 balance.
                        Assert.Equal({"Acme Supplies Invoice 230.00 230.00"}, Rows(rpt.DsCustTran1.Tables("CustomerTransactions"), "{0} {1} {2:0.00} {3:0.00}", "Customername", "Transaction", "Credit", "Balance").Where(Function(s) s.StartsWith("Acme") AndAlso Not s.Contains("Forward")).ToArray())
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub AgedExcelExportKeepsToTheReportShownWhenARedoIsCancelled()
            CreateSample(server)
            Using main As New frmMain, ar As New frmMain_AR
                mSystemVariables.MainForm = main
                Try
                    Using frm = OpenReport(Of frmRptCustAgedR, frmRptCustAgedRSet)(ar, "Aged", Sub(s) s.optSummary.Checked = True)
                        ' Redo, the detail layout chosen, then Cancel: the summary stays on screen.
                        Palladium.VB.Tests.Forms.DialogPlay.Play(Sub() frm.btnRedo.PerformClick(),
                            Function(dlg)
                                ' The handler returns False for any other dialog and True once the
                                ' setup has been dealt with.
                                Dim setup = TryCast(dlg, frmRptCustAgedRSet)
                                If setup Is Nothing Then Return False
                                setup.optDetail.Checked = True
                                ' The detail option is changed before Cancel, so the check is that
                                ' a cancelled redo keeps the summary as the report on screen and
                                ' the one exported.
                                setup.Cancel_Button.PerformClick()
                                Return True
                            End Function)
                        ' The summary is exported to the temp folder, then handed to the desktop to
                        ' open, which this machine has none of (its error is shown and closed).
                        Dim dteExport As Date = Date.Now.AddSeconds(-1)
                        Palladium.VB.Tests.Forms.DialogPlay.Play(Sub() frm.tsmExport_Excel.PerformClick(),
                            Function(dlg)
                                Dim err As frmErrorDialog = TryCast(dlg, frmErrorDialog)
                                ' The error dialog is recognised by the Win32Exception's full type
                                ' name in its resolve box; it is closed with OK.
                                If err Is Nothing OrElse err.txtErrorResolve.Text <> GetType(System.ComponentModel.Win32Exception).FullName Then Return False
                                err.DialogResult = DialogResult.OK
                                Return True
                            End Function)
                        ' Only files written since a second before the export count, which keeps
                        ' earlier runs' exports out; the extra second covers a file stamped in the
                        ' same second.
                        Dim files = New DirectoryInfo(Path.GetTempPath()).GetFiles("* Aged_*.xlsx").Where(Function(f) f.LastWriteTime >= dteExport).ToList()
                        ' Single fails on no match or several, so exactly one export must have
                        ' appeared, and it must have content.
                        Assert.True(files.Single().Length > 0)
                        ' The matched exports are deleted so the temp folder does not collect them
                        ' across runs.
                        files.ForEach(Sub(f) f.Delete())
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub CustomerStatementsRunUpToTheCrystalLoad()
            CreateSample(server)
            Using main As New frmMain, ar As New frmMain_AR
                mSystemVariables.MainForm = main
                mSystemVariables.oCurrencyFormat = New clCurrencyFormat
                Try
                    ' Customer statements, all customers with a balance, open item, preview: the
                    ' setup lists Blue Bay Traders at its balance, and the run stops at the .rpt.
                    Using frm = OpenReport(Of frmRptCustStatements, frmRptCustStatementsSetup)(ar, "Statements", Sub(s) Return, "Load report failed."),
                          setup = ReportSetupRun.Field(Of frmRptCustStatementsSetup)(frm, "OptionsForm")
                        ' The choose action does nothing, so SelectedItems are what the setup
                        ' selects on its own; sub-item 3 holds each customer's balance, 265 here.
                        Assert.Equal({"Blue Bay Traders 265.00"}, setup.lvwNames.SelectedItems.Cast(Of ListViewItem)().Select(Function(i) String.Format("{0} {1:0.00}", i.Text, CDec(i.SubItems(3).Text))).ToArray())
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub PendingSalesOrdersShowWhatRemainsOpen()
            ' SO1: 4 of 4 units still to deliver on line 1 (100.00), 1 of 4 on line 2 (100.00);
            ' SO2 is cleared and left out.
            CreateSample(server,
                "INSERT INTO tblOrderDoc (strOrdDocID, intDocType, bitCleared, strCustName, dteJournalDate, dteRequired, decTotal) VALUES " &
                "('SO-000000001', 1, 0, 'Blue Bay Traders', '2026-06-02', '2026-06-30', 228), ('SO-000000002', 1, 1, 'Blue Bay Traders', '2026-06-03', '2026-06-30', 50)",
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, decQty, decQtyRemaining, decLineTotExc, decLineDiscAmt, decLineTaxAmt) VALUES " &
                "('SO-000000001', 1, 4, 4, 100, 0, 15), ('SO-000000001', 2, 4, 1, 100, 0, 13), ('SO-000000002', 1, 1, 1, 50, 0, 0)")
            Using main As New frmMain, ar As New frmMain_AR
                mSystemVariables.MainForm = main
                Try
                    ' Returning at once accepts the setup's defaults, which give the summary
                    ' layout held in aReport.
                    Using frm = OpenReport(Of frmRptPendingSO, frmRptPendingSOSetup)(ar, "Pending", Sub(s) Return)
                        Dim rpt = ReportSetupRun.Field(Of arPendingSOSummary)(frm, "aReport")
                        Assert.Equal({"SO-000000001 228.00 125.00 28.00"}, Rows(rpt.DsPendingSOSummary1.Tables("tblPendingSO"), "{0} {1:0.00} {2:0.00} {3:0.00}", "DocNumber", "Total", "Remain", "Tax"))
                        Assert.True(frm.Viewer1.Document.Pages.Count > 0)
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub PendingSalesOrdersDetailTotalsWhatRemainsPerCustomer()
            ' SO1's widgets: all 4 still to deliver (100.00), and 1 of 4 gadgets (25.00 of 100.00).
            CreateSample(server,
                "INSERT INTO tblOrderDoc (strOrdDocID, intDocType, bitCleared, strCustName, dteJournalDate, dteRequired, decSubTotal, decTotal) VALUES ('SO-000000001', 1, 0, 'Blue Bay Traders', '2026-06-02', '2026-06-30', 200, 228)",
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strPartDesc, decQty, decQtyRemaining, decLineTotExc, decLineDiscAmt, decLineTaxAmt) VALUES " &
                "('SO-000000001', 1, 'WIDGET', 'Widget', 4, 4, 100, 0, 15), ('SO-000000001', 2, 'GADGET', 'Gadget', 4, 1, 100, 0, 13)")
            Using main As New frmMain, ar As New frmMain_AR
                mSystemVariables.MainForm = main
                Try
                    ' The detail layout: Blue Bay Traders' footer (the only customer's) totals 125.00.
                    Using frm = OpenReport(Of frmRptPendingSO, frmRptPendingSOSetup)(ar, "Pending", Sub(s) s.optDetail.Checked = True)
                        ' The detail layout sits in its own field, aReportDT, apart from the
                        ' summary's aReport.
                        Dim rpt = ReportSetupRun.Field(Of arPendingSO)(frm, "aReportDT")
                        Dim box = DirectCast(rpt.Sections("GroupFooterSection1").Controls("SumofRemain1"), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                        ' The customer footer sums 100 from the widgets and 25 from the gadgets.
                        Assert.Equal("125.00", String.Format("{0:0.00}", box.Value))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub AgedDetailByNameTotalsADocumentsOutstandingUnderTotal()
            CreateSample(server)
            Using main As New frmMain, ar As New frmMain_AR
                mSystemVariables.MainForm = main
                Try
                    ' By name with its allocations: the April invoice's footer (the last document's:
                    ' 200.00 less the 50.00 receipt, all of it 31 - 60 over) totals 150.00 under Total.
                    Using frm = OpenReport(Of frmRptCustAgedR, frmRptCustAgedRSet)(ar, "Aged",
                        Sub(s)
                            s.optDetail.Checked = True
                            s.optSortName.Checked = True
                            s.optAllocation.Checked = True
                        End Sub)
                        ' Detail sorted by name with allocations uses yet another report field,
                        ' aReportDTGByName.
                        Dim rpt = ReportSetupRun.Field(Of arCustAgedRGByName)(frm, "aReportDTGByName")
                        Dim box = DirectCast(rpt.Sections("GroupFooterSection2").Controls("SumofAmount15"), GrapeCity.ActiveReports.SectionReportModel.TextBox)
                        ' The document footer's total is 200 - 50 = 150.
                        Assert.Equal("150.00", String.Format("{0:0.00}", box.Value))
                    End Using
                Finally
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

    End Class

End Namespace
