' 001's cash book batch (frmCashBookBatch, the General Ledger panel's Cash Book Batch item): receipts
' and payments on the bank account entered in one batch and recorded as one journal through
' clGLEntry.uCommit, against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Drives the cash book batch form, opened from the ledger panel, through one receipt and one
    ''' payment. The batch is recorded as a journal, saved as a recurring batch, reopened through
    ''' the journal picker and recalled as a recurring batch. The test then checks the account
    ''' balances and that only one journal number was used. The Edit helper assigns a cell and then
    ''' calls the form's private AfterEdit handler for that grid through reflection, standing in for
    ''' the user's typing. A second test checks that a typed reference survives when its row's
    ''' account is entered again with auto-increment on.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class CashBookBatchTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Assigning a cell does not raise AfterEdit, so the handler is invoked directly. It is
        ''' looked up as the grid's name plus "_AfterEdit"; if no private method has that name,
        ''' GetMethod returns Nothing and the call throws.
        ''' </summary>
        Private Shared Sub Edit(ByVal frm As frmCashBookBatch, ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            grid(row, col) = value
            frm.GetType().GetMethod(grid.Name & "_AfterEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {grid, New C1.Win.C1FlexGrid.RowColEventArgs(row, col)})
        End Sub

        <Fact>
        Public Sub BatchOfReceiptsAndPaymentsMovesTheBankAndContraAccountsIsNumberedAndReloads()
            ' The connection string is kept for the balance queries after the form closes.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                ' The form is opened by the Tag of the menu item, just as the panel opens it.
                DialogPlay.Play(Sub() OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Cash Book Batch").Tag)), Function(dlg) False)
                Using frm As frmCashBookBatch = Application.OpenForms.OfType(Of frmCashBookBatch)().Single()
                    Assert.Equal("1000", frm.txtAcct1.Text) ' the default bank
                    ' Entering account 4000 fills its description into column 2.
                    Edit(frm, frm.flxReceipts, 1, 1, "4000")
                    Assert.Equal("Sales", CStr(frm.flxReceipts(1, 2)))
                    ' The tax code is set before the amount; the debit total below is 100 plus 15
                    ' of tax.
                    Edit(frm, frm.flxReceipts, 1, 6, "S")
                    Edit(frm, frm.flxReceipts, 1, 5, 100D)
                    Edit(frm, frm.flxPayments, 1, 1, "6000")
                    Edit(frm, frm.flxPayments, 1, 5, 40D)
                    ' Debits of 115 are the receipt with its tax. Credits of 40 are the payment,
                    ' which has no tax code.
                    Assert.Equal({115D, 40D}, {frm.nudDebits.Value, frm.nudCredits.Value})
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                    Assert.False(frm.btnRecord.Enabled) ' locked after recording
                    ' The first journal number in the new company.
                    Assert.Equal("JE-000000001", frm.txtDocNumber.Text)

                    ' Kept as a recurring batch, recalled below.
                    DialogPlay.Play(Sub() frm.btnSave.PerformClick(),
                        Function(dlg)
                            ' Only the recurring-batch name dialog is answered; it receives the
                            ' name that Recall lists later.
                            Dim picker As frmJournalEntryREPicker = TryCast(dlg, frmJournalEntryREPicker)
                            If picker Is Nothing Then Return False
                            picker.txtName.Text = "Monthly"
                            picker.OK_Button.PerformClick()
                            Return True
                        End Function)
                    ' New shows the next number without recording anything; the query at the end
                    ' confirms that the number was not consumed.
                    frm.btnNew.PerformClick()
                    Assert.Equal("JE-000000002", frm.txtDocNumber.Text)
                    ' Opened again through the journal entry picker (its LoadDocument is the ledger reports' drill-down).
                    DialogPlay.Play(Sub() frm.btnOpen.PerformClick(),
                        Function(dlg)
                            Dim picker As frmJournalEntryPicker = TryCast(dlg, frmJournalEntryPicker)
                            ' An empty picker is claimed without a choice, leaving the batch
                            ' unloaded so the next assertion fails. Any other dialog is declined.
                            If picker Is Nothing OrElse picker.lvwJournalEntries.Items.Count = 0 Then Return picker IsNot Nothing
                            ' The first entry is taken as the one journal recorded above.
                            picker.lvwJournalEntries.Items(0).Selected = True
                            picker.OK_Button.PerformClick()
                            Return True
                        End Function)
                    ' Column 8 of the receipt row reloads as 115, the amount with its tax, and the
                    ' payment's column 8 reloads as 40.
                    Assert.Equal({"JE-000000001", "4000|100.00|S|115.00", "6000|40.00|40.00"},
                                 {frm.txtDocNumber.Text, String.Format("{0}|{1:0.00}|{2}|{3:0.00}", frm.flxReceipts(1, 1), frm.flxReceipts(1, 5), frm.flxReceipts(1, 6), frm.flxReceipts(1, 8)),
                                  String.Format("{0}|{1:0.00}|{2:0.00}", frm.flxPayments(1, 1), frm.flxPayments(1, 5), frm.flxPayments(1, 8))})

                    ' Recall loads the saved recurring batch through its own picker.
                    DialogPlay.Play(Sub() frm.btnRecall.PerformClick(),
                        Function(dlg)
                            Dim picker As frmJournalEntryREPicker = TryCast(dlg, frmJournalEntryREPicker)
                            If picker Is Nothing OrElse picker.lvwJournalEntries.Items.Count = 0 Then Return picker IsNot Nothing
                            picker.lvwJournalEntries.Items(0).Selected = True
                            picker.OK_Button.PerformClick()
                            Return True
                        End Function)
                    ' A recalled batch is treated as new and unrecorded, so Record is enabled
                    ' again.
                    Assert.True(frm.btnRecord.Enabled) ' a new batch, to be recorded under the next number
                    ' Recall keeps JE-000000002 and brings back the same 115 and 40 totals.
                    Assert.Equal({"JE-000000002", "115.00", "40.00"}, {frm.txtDocNumber.Text, frm.nudDebits.Value.ToString("0.00"), frm.nudCredits.Value.ToString("0.00")})
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT intGLNumber, decBalance FROM tblAccounts WHERE intGLNumber IN ('1000', '2400', '4000', '6000') ORDER BY intGLNumber", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Dim lines As New List(Of String)
                    Do While dr.Read()
                        lines.Add(String.Format("{0}|{1:0.00}", dr(0), dr(1)))
                    Loop
                    ' The bank is 115 − 40 = 75, the tax account holds 15 of tax, sales hold 100
                    ' and the expense holds 40.
                    Assert.Equal({"1000|75.00", "2400|15.00", "4000|100.00", "6000|40.00"}, lines.ToArray())
                End Using
                ' One journal of entry type 8 under the recorded number, and a last JE number of
                ' 1, show that New and Recall reserved no number.
                Using cmd As New SqlCommand("SELECT (SELECT COUNT(*) FROM tblJournal WHERE intEntryType = 8 AND strSource = 'JE-000000001'), (SELECT MAX(lngJENumber) FROM tblLastIDs)", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    dr.Read()
                    Assert.Equal("1|1", String.Format("{0}|{1}", dr(0), dr(1)))
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Covers a reference that must stay when its row's account is re-entered while
        ''' auto-increment is on.
        ''' </summary>
        <Fact>
        Public Sub AnAutoNumberedReceiptKeepsItsTypedReferenceWhenItsAccountIsEnteredAgain()
            ' With auto-increment on, a reference typed on receipts row 2 stays when that row's account is entered again.
            AccountsTests.CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub() OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Cash Book Batch").Tag)), Function(dlg) False)
                Using frm As frmCashBookBatch = Application.OpenForms.OfType(Of frmCashBookBatch)().Single()
                    ' Auto-increment is switched on before any row is entered, so every account
                    ' entry below runs with it.
                    frm.chkAutoIncrement.Checked = True
                    Edit(frm, frm.flxReceipts, 1, 1, "4000")
                    ' Row 2 gets its account first, then a typed reference, then the same account
                    ' again; the last step is the case under test.
                    Edit(frm, frm.flxReceipts, 2, 1, "4000")
                    Edit(frm, frm.flxReceipts, 2, 3, "DEP-77")
                    Edit(frm, frm.flxReceipts, 2, 1, "4000")
                    Assert.Equal("DEP-77", CStr(frm.flxReceipts(2, 3)))
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
