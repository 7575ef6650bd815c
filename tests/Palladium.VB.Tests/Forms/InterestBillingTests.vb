' 001's interest billing (frmSalesInterest): a customer's overdue invoice billed interest through
' an invoice of the service item, against the sample company (CreateDB + InstallCompany) on the SQL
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
    ''' Shares the VBSqlServer collection's fixture and runs in sequence with its other tests, which
    ''' set the same shared module variables.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class InterestBillingTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>The sample company with Blue Bay Traders (18 % a year) owing 115.00 on INV-000000001, due 1 July.</summary>
        Private Function CreateSample() As String
            ' Same upward search as the reference change test: the first ancestor holding the
            ' install script under 001_NorreLio is the checkout root.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            Dim strScript As String = File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
            Dim batches As New List(Of String)(Regex.Split(strScript, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' An open sales invoice of 115.00, transaction type 1, unsettled and not foreign,
            ' journaled 1 June and due 1 July; lngCustTrID 1 ties it to the detail row whose
            ' interest date is read back after the run.
            batches.Add("INSERT INTO tblCustTrans (lngCustTrID, strCustName, dteSystemDate, dteJournalDate, strUserName, strInvDocID, strInvDepNumber, strSoNumber, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) " &
                        "VALUES (1, 'Blue Bay Traders', '2026-06-01', '2026-06-01', 'Administrator', 'INV-000000001', '', '', 1, 115, 0, 'ZAR', 0, 1, 0, 0, 0, '2026-06-01', '2026-07-01')")
            ' Its detail row, with 115.00 owing at the time; after the run this row carries the
            ' interest date.
            batches.Add("INSERT INTO tblCustTransDT (dteJournalDate, lngCustTrID, decAmount, intTransType, bitReversed, decAmountF, bitIsForeign, decAmtOwingAtTime) VALUES ('2026-06-01', 1, 115, 1, 0, 0, 0, 115)")
            ' Gives the customer a balance, an 18 % yearly rate and 30 Days terms for the run to
            ' bill from.
            batches.Add("UPDATE tblCustomers SET decBalDue = 115, decIntRate = 18, strTerm = '30 Days' WHERE strCustName = 'Blue Bay Traders'")
            ' The service item the interest is billed with.
            batches.Add("INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, intExpAcct, strBuyUnit, strStockUnit, strSellUnit, strSellStockUnit, decBuyToStock, decSellFromStock, decLastPPUnit, bitInactive, dteLastUpdated, strField1, strField2, strField3, strField4, strField5, strField6, strDimProCode, strExtendedDesc, strUnitOfMeasure, decDefSaleQty) " &
                        "VALUES ('INTEREST', 'Interest', 4, 'GEN', '4000', 'Each', 'Each', 'Each', 'Each', 1, 1, 0, 0, GETDATE(), '', '', '', '', '', '', '', '', '', 1)")
            ' Kept at the sample's store the invoice's line is sold from, under its service account set.
            batches.Add("INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive) VALUES ('INTEREST', 'MAIN', 'SERVICE', 0, 0, 0, 0, 0, 0)")
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            ' Matches the ZAR currency on the inserted transaction, which is marked not foreign.
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            ' DefaultInvLocation MAIN matches the single tblInvExt row inserted for INTEREST.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            ' Set after LoadSessionDates, so this end-of-2026 limit is the one in force for the
            ' 2026 run dates used below.
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Return strCompany
        End Function

        ''' <summary>
        ''' Flattens each row to one string, fields joined by bars, decimals to two places and dates
        ''' as yyyy-MM-dd, so whole result sets compare as arrays; a decimal 1.7 reads 1.70, and
        ''' Convert.ToString turns DBNull into an empty field.
        ''' </summary>
        Private Shared Function Rows(ByVal strCompany As String, ByVal strSql As String) As String()
            Dim lines As New List(Of String)
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand(strSql, cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Do While dr.Read()
                        lines.Add(String.Join("|", Enumerable.Range(0, dr.FieldCount).Select(Function(i) If(TypeOf dr(i) Is Decimal, CDec(dr(i)).ToString("0.00"), If(TypeOf dr(i) Is Date, CDate(dr(i)).ToString("yyyy-MM-dd"), Convert.ToString(dr(i)))))))
                    Loop
                End Using
            End Using
            Return lines.ToArray()
        End Function

        <Fact>
        Public Sub OverdueInvoiceIsBilledDailyInterestAndTracked()
            Dim strCompany As String = CreateSample()
            Dim strInvoice As String
            ' main is registered as MainForm for the run and cleared before it is disposed, so no
            ' later test finds a disposed form there.
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmSalesInterest
                    frm.Show()
                    ' 31 July is 30 days past the 1 July due date, the day count checked in the
                    ' tracking detail.
                    frm.dtpRunDate.Value = #7/31/2026#
                    ' Single fails unless exactly one customer is listed for billing.
                    Dim item As ListViewItem = frm.lvwCustomers.Items.Cast(Of ListViewItem)().Single()
                    Assert.Equal("Blue Bay Traders", item.Text)
                    item.Checked = True
                    frm.txtServiceItem.Text = "INTEREST"
                    frm.txtTaxCode.Text = "E"
                    ' The step refuses every dialog, so any dialog raised during the run is
                    ' cancelled and fails the test.
                    DialogPlay.Play(Sub() frm.cmdRun.PerformClick(), Function(dlg) False)
                    ' 115.00 at 18 % for the 30 days past its due date: 115 × 0.18 × 30 / 365.
                    Assert.True(item.ImageIndex = 1, item.SubItems(4).Text)
                    ' The interest invoice's number is taken from SubItems(4) to find its tracking
                    ' and invoice rows.
                    strInvoice = item.SubItems(4).Text
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            ' One tracking header: 115 × 0.18 × 30 / 365 = 1.7014, stored to two places as 1.70,
            ' under the invoice just made.
            Assert.Equal({"Blue Bay Traders|2026-07-31|1.70|" & strInvoice}, Rows(strCompany, "SELECT strCustName, dteIntRunDate, decIntSubTotal, strDocNumber FROM tblIntBillTracking"))
            ' The detail bills the old invoice from its due date for 30 days on its full 115.00.
            Assert.Equal({"INV-000000001|2026-07-01|115.00|30|1.70"}, Rows(strCompany, "SELECT strDocNumber, dteIntFromDate, decDocAmount, intIntDays, decIntAmtExcl FROM tblIntBillTrackingDT"))
            ' The next run under "Last Run Date" bills from here.
            Assert.Equal({"2026-07-31"}, Rows(strCompany, "SELECT dteIntDate FROM tblCustTransDT WHERE lngCustTrID = 1"))
            ' The created invoice goes to Blue Bay with the interest as its subtotal.
            Assert.Equal({"Blue Bay Traders|1.70"}, Rows(strCompany, "SELECT strCustName, decSubTotal FROM tblInvoiceDoc WHERE strInvDocID = '" & strInvoice & "'"))
        End Sub

        ''' <summary>
        ''' After the start on the sample company: Blue Bay's invoice of 1 June on its 30 Days terms
        ''' falls due on 1 July; billed hire-purchase overdue interest on 15 August (HP ticked), the
        ''' interest invoice falls due on its own date though the customer's terms are 30 days.
        ''' </summary>
        <Fact>
        Public Sub InvoiceFallsDueByItsTermsAndAnHPOverdueInterestInvoiceOnItsDate()
            ' This test starts a full session on the sample company and records the invoice
            ' through the Sales form instead of inserting rows.
            Dim strCompany As String = server.CreateSampleCompany()
            Using main As frmMain = Start.StartSession.Start(server, strCompany)
                ' Opens Sales by double-clicking it on the sales panel; no dialog is expected
                ' while it opens.
                DialogPlay.Play(Sub() Start.StartSession.DoubleClick(Start.StartSession.OpenPanel(main, "frmMain_AR"), "Sales"), Function(dlg) False)
                ' Single fails unless exactly one Sales form is open.
                Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                    frm.txtCustNumber.Text = "Blue Bay Traders"
                    frm.SetCustomer(False)
                    frm.dtpDocDate.Value = #6/1/2026#
                    ' Fills row 1 of the sales grid cell by cell at columns 1, 4, 8 and 11.
                    SalesTests.Edit(frm.flxSales, 1, 1, "WIDGET")
                    SalesTests.Edit(frm.flxSales, 1, 4, "3")
                    SalesTests.Edit(frm.flxSales, 1, 8, "20")
                    SalesTests.Edit(frm.flxSales, 1, 11, "S")
                    ' Every MessageBoxForm is answered Yes; a dialog of another type is cancelled
                    ' and fails the test.
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(),
                        Function(dlg)
                            ' Yes to the date being more than 7 days before the session's and to the delivery day.
                            If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                            ' Setting DialogResult on a modal form closes it and returns that
                            ' answer to the waiting ShowDialog.
                            dlg.DialogResult = DialogResult.Yes
                            Return True
                        End Function)
                End Using
                ' What the HP run reads and the sample company lacks: Blue Bay on hire purchase
                ' (its 30 Days terms marked HP) with a plan on the invoice at 2 % penalty interest.
                Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("UPDATE tblTerms SET bitIsHP = 1 WHERE strTerm = '30 Days'; UPDATE tblCustomers SET strTerm = '30 Days' WHERE strCustName = 'Blue Bay Traders'; " &
                                                                                "INSERT INTO tblPaymentPlan (strInvDocId, Total, Deposit, InstallmentPeriod, InstallmentAmount, FirstInstallmentDate, LastInstallment, bitPmntContractAlive, decPenaltyInterestRate) VALUES ('IN-000000001', 69, 0, 3, 23, '2026-07-01', 23, 1, 2)", cn)
                    ' The plan is keyed on IN-000000001, the number the recorded invoice gets as
                    ' checked at the end: 69 in three instalments of 23 from 1 July, at 2 %
                    ' penalty interest.
                    cn.Open()
                    cmd.ExecuteNonQuery()
                End Using
                Using frm As New frmSalesInterest
                    frm.Show()
                    ' Ticked so the run takes the hire-purchase path that the terms and plan above
                    ' were set up for.
                    frm.chkIsHP.Checked = True
                    frm.dtpRunDate.Value = #8/15/2026#
                    Dim item As ListViewItem = frm.lvwCustomers.Items.Cast(Of ListViewItem)().Single()
                    item.Checked = True
                    frm.txtServiceItem.Text = "INSTALL"
                    frm.txtTaxCode.Text = "E"
                    DialogPlay.Play(Sub() frm.cmdRun.PerformClick(), Function(dlg) False)
                    ' ImageIndex 1 marks the customer billed; on failure, the text in SubItems(4)
                    ' becomes the assertion message.
                    Assert.True(item.ImageIndex = 1, item.SubItems(4).Text)
                End Using
            End Using
            ' Ordered by invoice number: the recorded invoice is due 1 July, 30 days after 1 June,
            ' while the interest invoice of 15 August falls due that same day under the same 30
            ' Days terms.
            Assert.Equal({"IN-000000001|30 Days|2026-06-01|2026-07-01", "IN-000000002|30 Days|2026-08-15|2026-08-15"}, Rows(strCompany, "SELECT T.strInvDocID, I.strTerm, T.dteJournalDate, T.dteDueDate FROM tblCustTrans T INNER JOIN tblInvoiceDoc I ON I.strInvDocID = T.strInvDocID ORDER BY T.strInvDocID"))
        End Sub

    End Class
End Namespace
