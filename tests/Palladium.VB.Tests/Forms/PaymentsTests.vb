' 001's payments (frmPayments, the AP panel's Payments item): a payment to a vendor allocated to its
' open invoice and recorded, against the sample company (CreateDB + InstallCompany) on the SQL
' Server stand-in.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' The shared "VBSqlServer" collection gives these tests the same SqlServerFixture through the
    ''' constructor, and xUnit runs tests in one collection one after another. That matters because
    ''' each test rewrites the global session in mSystemVariables and mSysVariables.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class PaymentsTests
        ''' <summary>
        ''' This fixture creates the company databases: CreateCompany runs SQL batches, and
        ''' CreateSampleCompany builds the ready-made sample.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>The sample company owing Acme Supplies 230.00 on its invoice SUP-77, with any further set-up rows.</summary>
        Private Function CreateSample(ByVal ParamArray extra As String()) As String
            ' Climbs parent folders from the test binaries until one holds the product's
            ' InstallCompany.sql. If no ancestor has it, dir becomes Nothing and the loop fails
            ' with a NullReferenceException.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            Dim strScript As String = File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
            ' Splits the script on lines holding only GO, in any case and with optional
            ' whitespace, because GO is a batch separator for SQL tools, not T-SQL a SqlCommand
            ' can run. Multiline makes ^ and $ match at every line.
            Dim batches As New List(Of String)(Regex.Split(strScript, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' Acme Supplies' open invoice is added after the install batches so that the vendor
            ' row already exists: id 1, internal document PI-000000001, vendor invoice SUP-77,
            ' 230.00.
            batches.Add("INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteSystemDate, dteJournalDate, strUserName, strInvPDocID, strInvDepNumber, strPoNumber, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) " &
                        "VALUES (1, 'Acme Supplies', '2026-06-01', '2026-06-01', 'Administrator', 'PI-000000001', 'SUP-77', '', 1, 230, 0, 'ZAR', 0, 1, 0, 0, 0, '2026-06-01', '2026-07-01')")
            ' The invoice's detail row records the 230 movement with 230 owing at that time. The
            ' payment test later expects this same 230 as decAmtOwingAtTime on its allocation
            ' line.
            batches.Add("INSERT INTO tblVendTransDT (dteJournalDate, lngVendTrID, decAmount, intTransType, bitReversed, decAmountF, bitIsForeign, decAmtOwingAtTime) VALUES ('2026-06-01', 1, 230, 1, 0, 0, 0, 230)")
            ' Keeps the vendor's balance due in step with the invoice, so the tests can check
            ' results such as 230 - 200 = 30 after a payment.
            batches.Add("UPDATE tblVendors SET decBalDue = 230 WHERE strVendName = 'Acme Supplies'")
            ' The caller's extra batches run last, so they can build on the install data and on
            ' the invoice above.
            batches.AddRange(extra)
            ' CreateCompany runs every batch in order and returns the new database's connection
            ' string, which the session and Rows both use.
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            ' Points the session at the new company. The home currency ZAR matches the invoice's
            ' strCurrency, and the user Administrator matches its strUserName.
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            ' clUserSet is built on mSystemVariables.cn, so the connection must be assigned before
            ' this line.
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            ' Set after LoadSessionDates, so this value wins over whatever that load put in
            ' dteMaximumAllowed.
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Return strCompany
        End Function

        ''' <summary>
        ''' Finds a non-public instance method by name and calls it with args. An unknown name makes
        ''' GetMethod return Nothing, and the call then throws.
        ''' </summary>
        Private Shared Sub Invoke(ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object())
            target.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, args)
        End Sub

        ''' <summary>Types an amount into a grid cell as the user does, so the form's AfterEdit runs.</summary>
        Private Shared Sub Edit(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal strValue As String)
            ' StartEditing returns False for a cell that can't be edited, so a locked column fails
            ' here rather than silently skipping the edit. FinishEditing(False) commits the text
            ' instead of cancelling it.
            Assert.True(flx.StartEditing(row, col))
            flx.Editor.Text = strValue
            flx.FinishEditing(False)
        End Sub

        ''' <summary>Opens the payments window from the AP panel's Payments item, for the vendor picked.</summary>
        Private Shared Function OpenPayments(ByVal strVendor As String) As frmPayments
            ' The panel's double-click first asks the WPF landing page whether the session was
            ' terminated, which Mono can't show; the item's Tag then goes to OpenModuleForm.
            Using panel As New frmMain_AP
                ' Takes the first menu item captioned Payments and passes its Tag string to
                ' OpenModuleForm. The panel is disposed straight away because only its menu is
                ' needed.
                OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Payments").Tag))
            End Using
            ' Single fails unless exactly one payments window is open. A window left over from an
            ' earlier test would therefore break this lookup.
            Dim frm As frmPayments = Application.OpenForms.OfType(Of frmPayments)().Single()
            ' What the vendor picker's OK leads to (cmdVendLookup_Click).
            frm.txtVendNumber.Text = strVendor
            ' Both boxes get the same vendor name. RefreshForm then fills flxPayments with that
            ' vendor's open documents, which the tests read from row 1.
            frm.txtVendName.Text = strVendor
            frm.RefreshForm()
            Return frm
        End Function

        ''' <summary>
        ''' Runs a query on its own connection and returns one string per row, with fields joined by
        ''' "|". Decimals are fixed to two places (230 becomes "230.00"); Convert.ToString renders
        ''' other values, so DBNull gives "" and bits give "True" or "False". No rows gives an empty
        ''' array.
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
        Public Sub PaymentAllocatedToTheOpenInvoiceMovesTheBalanceAndTheLedger()
            ' The connection string is kept so the database can be checked after the form is gone.
            Dim strCompany As String = CreateSample()
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Dim frm As frmPayments = OpenPayments("Acme Supplies")
                ' Disposing the form and clearing MainForm in Finally keeps a failed assertion
                ' from leaving a payments window open, which would break the next test's Single
                ' lookup.
                Try
                    Assert.Equal("1000", frm.txtAcct1.Text) ' the Cash tender's bank
                    ' Header row plus the single open invoice. Row 1 is SUP-77, and column 7 holds
                    ' its 230 outstanding.
                    Assert.Equal(2, frm.flxPayments.Rows.Count)
                    Assert.Equal(230D, CDec(frm.flxPayments(1, 7)))
                    ' Pays 200 of the 230 and types the same 200 into the invoice line's column
                    ' 11. With the whole payment allocated, the unmatched amount is 0.
                    frm.nudPayAmt.Value = 200
                    Edit(frm.flxPayments, 1, 11, "200")
                    Assert.Equal(0D, frm.nudPayUnmatched.Value)
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                    ' Once the payment is recorded, the button is disabled and the first payment
                    ' number appears.
                    Assert.False(frm.btnRecord.Enabled)
                    Assert.Equal("PY-000000001", frm.txtSourceDoc.Text)
                Finally
                    frm.Dispose()
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using

            ' The balance falls from 230 to 230 - 200 = 30. The payment row carries bank 1000 and
            ' the Cash tender.
            Assert.Equal({"30.00"}, Rows(strCompany, "SELECT decBalDue FROM tblVendors WHERE strVendName = 'Acme Supplies'"))
            Assert.Equal({"PY-000000001|Acme Supplies|200.00|0.00|1000|Cash"}, Rows(strCompany, "SELECT strSource, strVendName, decAmount, decDeposit, intBankAcct, strPaidBy FROM tblVendPay"))
            ' The allocation line is -200 against invoice 1 and keeps the 230 that was owed before
            ' it.
            Assert.Equal({"1|2|-200.00|230.00"}, Rows(strCompany, "SELECT lngVendTrID, intTransType, decAmount, decAmtOwingAtTime FROM tblVendTransDT WHERE lngVendPayID IS NOT NULL"))
            ' A partial payment leaves the invoice unsettled.
            Assert.Equal({"False"}, Rows(strCompany, "SELECT bitSettled FROM tblVendTrans WHERE lngVendTrID = 1"))
            ' The payment's journal balances: 200 credited to 1000 and 200 debited to 2000.
            Assert.Equal({"1000|0.00|200.00", "2000|200.00|0.00"}, Rows(strCompany, "SELECT E.intGLNumber, E.decDebits, E.decCredits FROM tblJournal J INNER JOIN tblJournalEnt E ON E.lngJourID = J.lngJourID WHERE J.strSource = 'PY-000000001' ORDER BY E.intGLNumber"))
            ' The payment counter is now 1, matching PY-000000001.
            Assert.Equal({"1"}, Rows(strCompany, "SELECT lngPYNumber FROM tblLastIDs"))
        End Sub

        <Fact>
        Public Sub EnquiriesShowTheVendorsCardAndOpenInvoice()
            CreateSample()
            ' Set after CreateSample, because CreateSample replaces PL_oCurrentUser with a new
            ' cUser that would lose this flag.
            mSystemVariables.PL_oCurrentUser.APBrowser = True
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Dim frm As frmPayments = OpenPayments("Acme Supplies")
                Try
                    ' The payment's Account Enquiries button opens the payables browser on its vendor.
                    DialogPlay.Play(Sub() frm.cmdEnquiries.PerformClick(), Function(dlg) False)
                    ' Enquiries must have opened exactly one payables browser; the Using disposes
                    ' it.
                    Using browser As frmBrowserAP = Application.OpenForms.OfType(Of frmBrowserAP)().Single()
                        Dim card As New Dictionary(Of String, String)
                        ' Each data row holds a label in column 0 and its value in column 1. A
                        ' repeated label overwrites the earlier entry, so the last one wins.
                        For r As Integer = 1 To browser.fgVendorInfo.Rows.Count - 1
                            card(CStr(browser.fgVendorInfo(r, 0))) = CStr(browser.fgVendorInfo(r, 1))
                        Next
                        Assert.Equal("Acme Supplies", card("Name"))
                        Assert.Equal("230.00", card("Balance"))
                        DialogPlay.Play(Sub() browser.tcVendorBrowser.SelectedTab = browser.tpAccountAge, Function(dlg) False)
                        Dim invoices As New List(Of String)
                        ' Cells are read by column caption, so the assertion doesn't depend on
                        ' column order in the age grid.
                        For r As Integer = 1 To browser.fgAgeAnalisis.Rows.Count - 1
                            invoices.Add(CStr(browser.fgAgeAnalisis(r, "Invoice")) & "|" & CStr(browser.fgAgeAnalisis(r, "Transaction")) & "|" & CDec(browser.fgAgeAnalisis(r, "Total")).ToString("0.00"))
                        Next
                        ' Contains rather than Equal, so other rows in the age grid don't fail the
                        ' test.
                        Assert.Contains("PI-000000001|Purchase Invoice|230.00", invoices)
                    End Using
                Finally
                    frm.Dispose()
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

        <Fact>
        Public Sub ReversedPaymentLeavesTheInvoiceOwingAgain()
            Dim strCompany As String = CreateSample()
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Dim frm As frmPayments = OpenPayments("Acme Supplies")
                Try
                    ' Pays the whole 230 so the balance is 0 before the reversal, which makes the
                    ' restored 230 afterwards meaningful.
                    frm.nudPayAmt.Value = 230
                    Edit(frm.flxPayments, 1, 11, "230")
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                    Assert.Equal({"0.00"}, Rows(strCompany, "SELECT decBalDue FROM tblVendors WHERE strVendName = 'Acme Supplies'"))
                    ' The reversal asks for its date (the payment's own) and posts the correcting journal.
                    DialogPlay.Play(Sub() frm.btnReverse.PerformClick(),
                                    Function(dlg)
                                        ' Only the reversal dialog is answered, with OK; the
                                        ' handler returns False for any other dialog.
                                        If Not TypeOf dlg Is frmReversal Then Return False
                                        dlg.DialogResult = DialogResult.OK
                                        Return True
                                    End Function)
                Finally
                    frm.Dispose()
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using

            ' After the reversal the balance is back to 230, the invoice is open, the payment row
            ' is gone, and both 1000 and 2000 have a zero balance because the payment and its
            ' correction cancel out.
            Assert.Equal({"230.00"}, Rows(strCompany, "SELECT decBalDue FROM tblVendors WHERE strVendName = 'Acme Supplies'"))
            Assert.Equal({"False"}, Rows(strCompany, "SELECT bitSettled FROM tblVendTrans WHERE lngVendTrID = 1"))
            Assert.Empty(Rows(strCompany, "SELECT lngVendPayID FROM tblVendPay"))
            Assert.Equal({"1000|0.00", "2000|0.00"}, Rows(strCompany, "SELECT intGLNumber, decBalance FROM tblAccounts WHERE intGLNumber IN ('1000', '2000') ORDER BY intGLNumber"))
        End Sub

        <Fact>
        Public Sub UnallocatedPaymentIsRefusedAndWhatIsLeftRecordsAsAPrepaymentThatSettlesTheInvoice()
            Dim strCompany As String = CreateSample()
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Dim frm As frmPayments = OpenPayments("Acme Supplies")
                Try
                    ' Pays 300 but allocates only 230, leaving 300 - 230 = 70 unmatched.
                    frm.nudPayAmt.Value = 300
                    Edit(frm.flxPayments, 1, 11, "230")
                    Assert.Equal(70D, frm.nudPayUnmatched.Value)
                    Dim strRefusal As String = Nothing
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(),
                                    Function(dlg)
                                        If Not TypeOf dlg Is frmErrorDialog Then Return False
                                        ' Searches child controls for the error label. Indexing
                                        ' (0) throws if the dialog has no such label.
                                        strRefusal = dlg.Controls.Find("lblErrorMessage", True)(0).Text
                                        dlg.Close()
                                        Return True
                                    End Function)
                    Assert.Contains("70.00 of the payment is not allocated", strRefusal)
                    ' The refusal writes nothing and leaves Record enabled, so the same payment
                    ' can be recorded again once it is corrected.
                    Assert.True(frm.btnRecord.Enabled)
                    Assert.Empty(Rows(strCompany, "SELECT lngVendPayID FROM tblVendPay"))

                    ' Booking the 70 as a prepayment accounts for all 300, so the second Record
                    ' goes through.
                    frm.nudPrePayment.Value = 70
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                    Assert.False(frm.btnRecord.Enabled)
                Finally
                    frm.Dispose()
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using

            ' The invoice is paid; the prepayment is 70.00 the vendor owes back.
            Assert.Equal({"-70.00"}, Rows(strCompany, "SELECT decBalDue FROM tblVendors WHERE strVendName = 'Acme Supplies'"))
            ' Invoice 1 is settled, and the new document with id 2 (the prepayment) stays open.
            Assert.Equal({"1|True", "2|False"}, Rows(strCompany, "SELECT lngVendTrID, bitSettled FROM tblVendTrans ORDER BY lngVendTrID"))
        End Sub

        <Fact>
        Public Sub PurchaseInvoiceRecordedOnTheSampleCompanyIsListedAndPaidInFull()
            ' Unlike CreateSample, this uses the fixture's sample company and a full session
            ' start. The invoice comes from PurchasesTests.RecordAcmeInvoice through the purchases
            ' form rather than from inserted rows.
            Dim strCompany As String = server.CreateSampleCompany()
            Using main As frmMain = Start.StartSession.Start(server, strCompany)
                PurchasesTests.RecordAcmeInvoice(main)
                ' The AP panel's Payments item; Acme Supplies through the vendor picker, its invoice paid in full.
                Dim panel As Form = Start.StartSession.OpenPanel(main, "frmMain_AP")
                DialogPlay.Play(Sub() Start.StartSession.DoubleClick(panel, "Payments"), Function(dlg) False)
                Using frm As frmPayments = Application.OpenForms.OfType(Of frmPayments)().Single()
                    PurchasesTests.PickAcme(frm)
                    ' Row 1 shows the vendor's invoice number ACME-1, the document PI-000000001
                    ' and 28.75 outstanding.
                    Assert.Equal("ACME-1|PI-000000001|28.75", CStr(frm.flxPayments(1, 0)) & "|" & CStr(frm.flxPayments(1, 1)) & "|" & CDec(frm.flxPayments(1, 7)).ToString("0.00"))
                    frm.nudPayAmt.Value = 28.75D
                    Edit(frm.flxPayments, 1, 11, "28.75")
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                    Assert.Equal("PY-000000001", frm.txtSourceDoc.Text)
                End Using
            End Using
            ' The join on vendor name returns one row per invoice, so a single row also proves
            ' that Acme has only the one invoice, paid to 0 and settled.
            Assert.Equal({"0.00|True"}, Rows(strCompany, "SELECT V.decBalDue, T.bitSettled FROM tblVendors V INNER JOIN tblVendTrans T ON T.strVendName = V.strVendName WHERE V.strVendName = 'Acme Supplies'"))
        End Sub

        <Fact>
        Public Sub RefundOverTwoCreditNotesAllocatesToTheSecondOnlyWhatIsLeftOfTheRefund()
            ' City Power's two open credit notes of 80.00 and 50.00; the refund of 100.00 takes all of the first.
            CreateSample("INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteSystemDate, dteJournalDate, strUserName, strInvPDocID, strInvDepNumber, strPoNumber, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) " &
                         "VALUES (2, 'City Power', '2026-06-01', '2026-06-01', 'Administrator', 'PI-000000002', 'CN-1', '', 4, -80, 0, 'ZAR', 0, 1, 0, 0, 0, '2026-06-01', '2026-07-01'), (3, 'City Power', '2026-06-02', '2026-06-02', 'Administrator', 'PI-000000003', 'CN-2', '', 4, -50, 0, 'ZAR', 0, 1, 0, 0, 0, '2026-06-02', '2026-07-02')",
                         "INSERT INTO tblVendTransDT (dteJournalDate, lngVendTrID, decAmount, intTransType, bitReversed, decAmountF, bitIsForeign, decAmtOwingAtTime) VALUES ('2026-06-01', 2, -80, 1, 0, 0, 0, -80), ('2026-06-02', 3, -50, 1, 0, 0, 0, -50)",
                         "UPDATE tblVendors SET decBalDue = -130 WHERE strVendName = 'City Power'")
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Dim frm As frmPayments = OpenPayments("City Power")
                Try
                    ' The two credit notes are listed as rows 1 and 2 in the order CN-1, CN-2,
                    ' each with its negative outstanding amount.
                    Assert.Equal("CN-1|-80.00|CN-2|-50.00", CStr(frm.flxPayments(1, 0)) & "|" & CDec(frm.flxPayments(1, 7)).ToString("0.00") & "|" & CStr(frm.flxPayments(2, 0)) & "|" & CDec(frm.flxPayments(2, 7)).ToString("0.00"))
                    ' A negative payment amount is a refund of 100.
                    frm.nudPayAmt.Value = -100
                    Edit(frm.flxPayments, 1, 11, "-80")
                    ' Only -100 - (-80) = -20 of the refund is left for CN-2, so the -50 typed
                    ' there reads back as -20. The payment total is then -100, with 0 unmatched.
                    Edit(frm.flxPayments, 2, 11, "-50")
                    Assert.Equal(-20D, CDec(frm.flxPayments(2, 11)))
                    Assert.Equal(-100D, frm.nudPayment.Value)
                    Assert.Equal(0D, frm.nudPayUnmatched.Value)
                Finally
                    frm.Dispose()
                    mSystemVariables.MainForm = Nothing
                End Try
            End Using
        End Sub

    End Class

End Namespace
