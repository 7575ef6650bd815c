' 001's receipts (frmReceipts, the AR panel's Receipts item): a customer's receipt allocated to its
' open invoice and recorded, against the sample company (CreateDB + InstallCompany) on the SQL
' Server stand-in.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Palladium.VB.Tests.Start
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Joining the VBSqlServer collection supplies the shared SqlServerFixture and keeps these
    ''' tests from running alongside the others in that collection, because every test here replaces
    ''' global state in mSystemVariables and mSysVariables.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ReceiptsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>The sample company with Blue Bay Traders owing 115.00 on invoice INV-000000001.</summary>
        Private Function CreateSample() As String
            ' The folder search starts at the test binaries and climbs parent by parent until it
            ' finds InstallCompany.sql. If no ancestor holds it, dir eventually becomes Nothing
            ' and the next check throws a NullReferenceException.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            Dim strScript As String = File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
            ' The script is split on lines holding only GO, matched per line in any case, because
            ' GO separates batches in SQL tools and is not T-SQL itself. The sample rows are
            ' appended after the script's batches so that they run once the company is installed.
            Dim batches As New List(Of String)(Regex.Split(strScript, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' The invoice header is transaction 1, of type 1, for 115 in the home currency and
            ' unsettled. Its detail row below and the customer's decBalDue are both set to 115 so
            ' that the three figures agree before any receipt is taken.
            batches.Add("INSERT INTO tblCustTrans (lngCustTrID, strCustName, dteSystemDate, dteJournalDate, strUserName, strInvDocID, strInvDepNumber, strSoNumber, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) " &
                        "VALUES (1, 'Blue Bay Traders', '2026-06-01', '2026-06-01', 'Administrator', 'INV-000000001', 'Order 77', '', 1, 115, 0, 'ZAR', 0, 1, 0, 0, 0, '2026-06-01', '2026-07-01')")
            batches.Add("INSERT INTO tblCustTransDT (dteJournalDate, lngCustTrID, decAmount, intTransType, bitReversed, decAmountF, bitIsForeign, decAmtOwingAtTime) VALUES ('2026-06-01', 1, 115, 1, 0, 0, 0, 115)")
            batches.Add("UPDATE tblCustomers SET decBalDue = 115 WHERE strCustName = 'Blue Bay Traders'")
            ' The ageing periods the receivables browser reads from the company options.
            batches.Add("UPDATE tblCoOpts SET intRecPeriod1 = 30, intRecPeriod2 = 60, intRecPeriod3 = 90")
            ' CreateCompany runs the batches and returns a connection string. That string is given
            ' to both global settings holders and used for the shared connection.
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            ' The user is Administrator, the same name as the strUserName written into the sample
            ' rows, and the user settings are loaded for that name over the new connection.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            ' LoadSessionDates runs only after the connection, currency and user are in place. The
            ' date limit is set afterwards, so this value is the one in force when the form opens.
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Return strCompany
        End Function

        ''' <summary>
        ''' The helper calls a non-public instance method by name through reflection. If no method
        ''' has that name, GetMethod returns Nothing and the Invoke call fails with a
        ''' NullReferenceException.
        ''' </summary>
        Private Shared Sub Invoke(ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object())
            target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, args)
        End Sub

        ''' <summary>Types an amount into a grid cell as the user does, so the form's AfterEdit runs.</summary>
        Private Shared Sub Edit(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            ' StartEditing returns False when the cell can't be edited, and the assert turns that
            ' into a test failure rather than a silent skip. FinishEditing(False) commits the
            ' typed text instead of cancelling it, which is what fires the form's AfterEdit.
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            flx.FinishEditing(False)
        End Sub

        ''' <summary>Opens the receipts window from the AR panel's Receipts item, for the customer picked.</summary>
        Private Shared Function OpenReceipts(ByVal strCustomer As String) As frmReceipts
            ' The panel's double-click first asks the WPF landing page whether the session was
            ' terminated, which Mono can't show; the item's Tag then goes to OpenModuleForm.
            Using panel As New frmMain_AR
                ' The first menu item captioned Receipts supplies its Tag as the module name. The
                ' panel is disposed as soon as OpenModuleForm returns.
                OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Receipts").Tag))
            End Using
            ' Single() throws if no receipts window is open or if more than one is, so each test
            ' must dispose the form it opened.
            Dim frm As frmReceipts = Application.OpenForms.OfType(Of frmReceipts)().Single()
            ' What the customer picker's OK leads to (cmdCustLookup_Click).
            frm.txtCustNumber.Text = strCustomer
            frm.txtCustName.Text = strCustomer
            frm.RefreshForm()
            Return frm
        End Function

        ''' <summary>
        ''' Each result row is returned as its columns joined with "|". Decimals are formatted as
        ''' "0.00", so 15 becomes "15.00", and other values pass through Convert.ToString, which
        ''' gives "True" or "False" for bits and an empty string for NULL. The helper opens its own
        ''' connection, so it sees only what the form committed.
        ''' </summary>
        Private Shared Function Rows(ByVal strCompany As String, ByVal strSql As String) As String()
            Dim lines As New List(Of String)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand(strSql, cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Do While dr.Read()
                        lines.Add(String.Join("|", Enumerable.Range(0, dr.FieldCount).Select(Function(i) If(TypeOf dr(i) Is Decimal, CDec(dr(i)).ToString("0.00"), Convert.ToString(dr(i))))))
                    Loop
                End Using
            End Using
            Return lines.ToArray()
        End Function

        <Fact>
        Public Sub ReceiptAllocatedToTheOpenInvoiceMovesTheBalanceAndTheLedger()
            Dim strCompany As String = CreateSample()
            Using main As New frmMain
                ' The main form is registered for the life of the test and cleared in Finally, so
                ' a later test never finds a disposed main form.
                mSystemVariables.MainForm = main
                Dim frm As frmReceipts = OpenReceipts("Blue Bay Traders")
                Try
                    Assert.Equal("1000", frm.txtAcct1.Text) ' the Cash tender's bank
                    ' The grid has a header row plus exactly one row for the open invoice; column
                    ' 8 of that row holds the 115 still owed.
                    Assert.Equal(2, frm.flxReceipts.Rows.Count)
                    Assert.Equal(115D, CDec(frm.flxReceipts(1, 8)))
                    frm.nudReceiptAmt.Value = 100
                    ' More than the invoice owes and than was received: the form allocates what was received.
                    Edit(frm.flxReceipts, 1, 12, "150")
                    ' Worked example: the user typed 150, the invoice owes 115 and only 100 was
                    ' received. The form keeps the smallest of these, 100, so nothing of the
                    ' receipt is left unmatched.
                    Assert.Equal(100D, CDec(frm.flxReceipts(1, 12)))
                    Assert.Equal(0D, frm.nudReceiptUnmatched.Value)
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                    ' Once the receipt is recorded, Record is disabled and the receipt takes the
                    ' first number in the RC series.
                    Assert.False(frm.btnRecord.Enabled)
                    Assert.Equal("RC-000000001", frm.txtSourceDoc.Text)
                Finally
                    frm.Dispose()
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using

            ' The new balance is 115 − 100 = 15.
            Assert.Equal({"15.00"}, Rows(strCompany, "SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'"))
            Assert.Equal({"RC-000000001|Blue Bay Traders|100.00|0.00|1000|Cash"}, Rows(strCompany, "SELECT strSource, strCustName, decAmount, decDeposit, intBankAcct, strPaidBy FROM tblCustPay"))
            ' The receipt's detail row is type 2 and carries −100 against transaction 1, together
            ' with the 115 that was owing before it.
            Assert.Equal({"1|2|-100.00|115.00"}, Rows(strCompany, "SELECT lngCustTrID, intTransType, decAmount, decAmtOwingAtTime FROM tblCustTransDT WHERE lngCustPayID IS NOT NULL"))
            ' The invoice stays unsettled because 15 is still owed.
            Assert.Equal({"False"}, Rows(strCompany, "SELECT bitSettled FROM tblCustTrans WHERE lngCustTrID = 1"))
            ' The journal for the receipt debits account 1000 by 100 and credits account 1100 by
            ' 100.
            Assert.Equal({"1000|100.00|0.00", "1100|0.00|100.00"}, Rows(strCompany, "SELECT E.intGLNumber, E.decDebits, E.decCredits FROM tblJournal J INNER JOIN tblJournalEnt E ON E.lngJourID = J.lngJourID WHERE J.strSource = 'RC-000000001' ORDER BY E.intGLNumber"))
            ' Account balances are debits minus credits, so the credited account shows −100.
            Assert.Equal({"1000|100.00", "1100|-100.00"}, Rows(strCompany, "SELECT intGLNumber, decBalance FROM tblAccounts WHERE intGLNumber IN ('1000', '1100') ORDER BY intGLNumber"))
            ' The receipt counter now stands at 1, matching RC-000000001.
            Assert.Equal({"1"}, Rows(strCompany, "SELECT lngRCNumber FROM tblLastIDs"))
        End Sub

        ''' <summary>
        ''' After the start on the sample company: Blue Bay Traders' invoice recorded through the AR
        ''' panel's Sales item (SalesTests.RecordInstallationInvoice: 1,035.00), then the
        ''' panel's Receipts and its customer button. The picker (with the receipts' national-account
        ''' check) lists Blue Bay Traders, and the receipt taken for it settles the invoice.
        ''' </summary>
        <Fact>
        Public Sub CustomerButtonPicksBlueBayAndItsReceiptSettlesTheInvoiceAfterTheStart()
            ' Unlike the other tests, this one goes through StartSession's full start on the
            ' sample company instead of CreateSample's direct setup of the globals.
            Dim strCompany As String = server.CreateSampleCompany()
            Dim lstListed As List(Of String) = Nothing
            Using main As frmMain = StartSession.Start(server, strCompany)
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_AR")
                ' The invoice recorded here, for 1,035.00, is the one the receipt below settles as
                ' IN-000000001.
                SalesTests.RecordInstallationInvoice(panel)
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Receipts"), Function(dlg) False)
                Using frm As frmReceipts = Application.OpenForms.OfType(Of frmReceipts)().Single()
                    lstListed = SalesTests.PickCustomer(frm.cmdCustLookup, "Blue Bay Traders")
                    Assert.Contains("Blue Bay Traders", lstListed)
                    frm.nudReceiptAmt.Value = 1035
                    ' Allocating the whole 1,035 leaves nothing owed, which the final query checks
                    ' as a zero balance and bitSettled True.
                    Edit(frm.flxReceipts, 1, 12, "1035")
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                End Using
            End Using
            Assert.Equal({"0.00|True"}, Rows(strCompany, "SELECT C.decBalDue, T.bitSettled FROM tblCustomers C INNER JOIN tblCustTrans T ON T.strCustName = C.strCustName WHERE T.strInvDocID = 'IN-000000001'"))
        End Sub

        <Fact>
        Public Sub EnquiriesShowTheCustomersCardAndOpenInvoice()
            Dim strCompany As String = CreateSample()
            ' The browser permission has to be set after CreateSample, because CreateSample
            ' replaces PL_oCurrentUser.
            mSystemVariables.PL_oCurrentUser.ARBrowser = True
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Dim frm As frmReceipts = OpenReceipts("Blue Bay Traders")
                Try
                    ' The receipt's Account Enquiries button opens the receivables browser on its customer.
                    DialogPlay.Play(Sub() frm.cmdEnquiries.PerformClick(), Function(dlg) False)
                    Using browser As frmBrowserAR = Application.OpenForms.OfType(Of frmBrowserAR)().Single()
                        Dim card As New Dictionary(Of String, String)
                        ' The customer card is read from row 1 onward, skipping the header, with
                        ' column 0 as the caption and column 1 as the value.
                        For r As Integer = 1 To browser.fgCustomerInfo.Rows.Count - 1
                            card(CStr(browser.fgCustomerInfo(r, 0))) = CStr(browser.fgCustomerInfo(r, 1))
                        Next
                        Assert.Equal("Blue Bay Traders", card("Name"))
                        Assert.Equal("115.00", card("Balance"))
                        DialogPlay.Play(Sub() browser.tcCustomerBrowser.SelectedTab = browser.tpAccountAge, Function(dlg) False)
                        Dim invoices As New List(Of String)
                        For r As Integer = 1 To browser.fgAgeAnalisis.Rows.Count - 1
                            invoices.Add(CStr(browser.fgAgeAnalisis(r, "Invoice")) & "|" & CDec(browser.fgAgeAnalisis(r, "Total")).ToString("0.00"))
                        Next
                        Assert.Contains("INV-000000001|115.00", invoices)
                        ' The profitability tab adds up the customer's invoice lines without a SQL error.
                        Dim lstErrors As New List(Of String)
                        ' Any frmErrorDialog that appears has its message collected and is then
                        ' closed. Every other dialog is left to DialogPlay by returning False.
                        DialogPlay.Play(Sub() browser.tcCustomerBrowser.SelectedTab = browser.tpCustProfability,
                                        Function(dlg)
                                            If Not TypeOf dlg Is frmErrorDialog Then Return False
                                            lstErrors.Add(dlg.Controls.Find("lblErrorMessage", True)(0).Text)
                                            dlg.Close()
                                            Return True
                                        End Function)
                        Assert.Empty(lstErrors)
                    End Using
                Finally
                    frm.Dispose()
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub ReversedReceiptLeavesTheInvoiceOwingAgain()
            Dim strCompany As String = CreateSample()
            ' The reversal permission is set after CreateSample for the same reason: CreateSample
            ' creates a new user object.
            mSystemVariables.PL_oCurrentUser.ARReceiptsReversal = True
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Dim frm As frmReceipts = OpenReceipts("Blue Bay Traders")
                Try
                    frm.nudReceiptAmt.Value = 115
                    Edit(frm.flxReceipts, 1, 12, "115")
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                    ' The balance is checked at zero here, before the reversal, so that the later
                    ' 115 shows the reversal restored it.
                    Assert.Equal({"0.00"}, Rows(strCompany, "SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'"))
                    ' The reversal asks for its date (the receipt's own) and posts the correcting journal.
                    DialogPlay.Play(Sub() frm.btnReverse.PerformClick(),
                                    Function(dlg)
                                        If Not TypeOf dlg Is frmReversal Then Return False
                                        ' Accepting the reversal dialog with OK is the step that
                                        ' posts the reversal.
                                        dlg.DialogResult = DialogResult.OK
                                        Return True
                                    End Function)
                Finally
                    frm.Dispose()
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using

            ' After the reversal the invoice owes 115 again and is unsettled, the payment row is
            ' gone from tblCustPay, and accounts 1000 and 1100 are back to zero.
            Assert.Equal({"115.00"}, Rows(strCompany, "SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'"))
            Assert.Equal({"False"}, Rows(strCompany, "SELECT bitSettled FROM tblCustTrans WHERE lngCustTrID = 1"))
            Assert.Empty(Rows(strCompany, "SELECT lngCustPayID FROM tblCustPay"))
            Assert.Equal({"1000|0.00", "1100|0.00"}, Rows(strCompany, "SELECT intGLNumber, decBalance FROM tblAccounts WHERE intGLNumber IN ('1000', '1100') ORDER BY intGLNumber"))
        End Sub

        <Fact>
        Public Sub UnallocatedReceiptIsRefusedAndWhatIsLeftRecordsAsADepositThatSettlesTheInvoice()
            Dim strCompany As String = CreateSample()
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Dim frm As frmReceipts = OpenReceipts("Blue Bay Traders")
                Try
                    frm.nudReceiptAmt.Value = 200
                    Edit(frm.flxReceipts, 1, 12, "115")
                    ' Worked example: 200 received minus 115 allocated leaves 85 unmatched.
                    Assert.Equal(85D, frm.nudReceiptUnmatched.Value)
                    Dim strRefusal As String = Nothing
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(),
                                    Function(dlg)
                                        If Not TypeOf dlg Is frmErrorDialog Then Return False
                                        strRefusal = dlg.Controls.Find("lblErrorMessage", True)(0).Text
                                        dlg.Close()
                                        Return True
                                    End Function)
                    Assert.Contains("85.00 of the receipt is not allocated", strRefusal)
                    ' The refusal writes nothing: Record stays enabled and tblCustPay is still
                    ' empty.
                    Assert.True(frm.btnRecord.Enabled)
                    Assert.Empty(Rows(strCompany, "SELECT lngCustPayID FROM tblCustPay"))

                    ' Entering the 85 as a deposit accounts for the whole receipt, so the second
                    ' Record goes through.
                    frm.nudDeposit.Value = 85
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                    Assert.False(frm.btnRecord.Enabled)
                Finally
                    frm.Dispose()
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using

            ' The invoice is paid; the deposit is a credit of 85.00 on the account.
            Assert.Equal({"-85.00"}, Rows(strCompany, "SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'"))
            ' The invoice, transaction 1, is settled. The deposit is recorded as a new transaction
            ' 2, which stays unsettled.
            Assert.Equal({"1|True", "2|False"}, Rows(strCompany, "SELECT lngCustTrID, bitSettled FROM tblCustTrans ORDER BY lngCustTrID"))
            ' The bank debit of 200 splits into 115 credited to 1100 and 85 credited to 2100. The
            ' customer balance becomes 115 − 115 − 85 = −85.
            Assert.Equal({"1000|200.00|0.00", "1100|0.00|115.00", "2100|0.00|85.00"}, Rows(strCompany, "SELECT E.intGLNumber, E.decDebits, E.decCredits FROM tblJournalEnt E ORDER BY E.intGLNumber"))
        End Sub

    End Class

End Namespace
