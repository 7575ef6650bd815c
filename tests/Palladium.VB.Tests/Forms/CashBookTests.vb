' 001's cash book (frmCashBook, the General Ledger panel's Cash Book item): a session on the bank
' account picked, a customer receipt and a supplier payment made from it and posted to the ledger,
' the account window's running balance, and the bank reconciliation opened from it, against the
' sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Opens the cash book from the ledger panel, with the bank chosen through the account picker.
    ''' The test records a receipt and a payment from the cash book's child forms and reads the
    ''' running balance in the account window. It then reconciles the receipt against a statement
    ''' and checks the bank's final balance in the database. The signed-in user gets the receipt,
    ''' payment and reconciliation rights, and the bank account is flagged for reconciliation in the
    ''' company setup. The receipt, payment, account and reconciliation forms all open as MDI
    ''' children of the cash book.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class CashBookTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' The dialog callback used while the cash book opens. It picks account 1000 and calls the
        ''' picker's private OK handler through reflection with the OK button as the sender. If 1000
        ''' is not listed it still claims the picker but picks nothing. It declines every other
        ''' dialog.
        ''' </summary>
        Private Shared Function PickBank(ByVal dlg As Form) As Boolean
            Dim picker As frmAccountPicker = TryCast(dlg, frmAccountPicker)
            If picker Is Nothing Then Return False
            Dim bank As ListViewItem = picker.lvwAccounts.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(i) i.Text = "1000")
            If bank Is Nothing Then Return True
            bank.Selected = True
            picker.GetType().GetMethod("OK_Button_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picker, {picker.OK_Button, EventArgs.Empty})
            Return True
        End Function

        <Fact>
        Public Sub ReceiptAndPaymentFromTheCashBookPostToTheBankShowInItsRunningBalanceAndReconcile()
            ' bitRecon marks the bank as one that can be reconciled.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, "UPDATE tblAccounts SET bitRecon = 1 WHERE intGLNumber = '1000'")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            ' These flags grant the receipt, payment and reconciliation rights that the three
            ' buttons below use.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .ARReceipts = True, .APPayments = True, .GLRecon = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub() OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Cash Book").Tag)), AddressOf PickBank)
                Using cb As frmCashBook = Application.OpenForms.OfType(Of frmCashBook)().Single()
                    cb.btnReceipts.PerformClick()
                    ' The receipt form opens as an MDI child of the cash book, and Single fails
                    ' unless exactly one is open.
                    Dim rc As frmReceipts = cb.MdiChildren.OfType(Of frmReceipts)().Single()
                    Assert.Equal("1000", rc.txtAcct1.Text) ' the session's bank
                    rc.txtCustNumber.Text = "Blue Bay Traders"
                    rc.txtCustName.Text = "Blue Bay Traders"
                    ' The customer fields are set directly, so RefreshForm loads the rest of the
                    ' customer's details.
                    rc.RefreshForm()
                    rc.nudReceiptAmt.Value = 100
                    rc.nudDeposit.Value = 100
                    DialogPlay.Play(Sub() rc.btnRecord.PerformClick(), Function(dlg) False)

                    cb.btnPayments.PerformClick()
                    Dim py As frmPayments = cb.MdiChildren.OfType(Of frmPayments)().Single()
                    Assert.Equal("1000", py.txtAcct1.Text)
                    py.txtVendNumber.Text = "Acme Supplies"
                    py.txtVendName.Text = "Acme Supplies"
                    py.RefreshForm()
                    py.nudPayAmt.Value = 40
                    py.nudPrePayment.Value = 40
                    DialogPlay.Play(Sub() py.btnRecord.PerformClick(), Function(dlg) False)

                    ' The account window, refreshed by picking another period.
                    cb.cboFilter.SelectedIndex = 0
                    ' The account window is another MDI child; changing the filter above refreshes
                    ' it.
                    Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = cb.MdiChildren.OfType(Of frmCashBookAcct)().Single().flxCashBook
                    Dim lines As New List(Of String)
                    ' Row 0 is the header, and the last three rows are left out of the comparison.
                    For r As Integer = 1 To flx.Rows.Count - 4
                        lines.Add(String.Format("{0}|{1:0.00}|{2:0.00}|{3:0.00}", flx(r, 2), flx(r, 4), flx(r, 5), flx(r, 6)))
                    Next
                    ' Column 6 runs from 0 at the opening row to 0 + 100 = 100 after the receipt
                    ' and 100 − 40 = 60 after the payment.
                    Assert.Equal({"|||0.00", "RC-000000001|100.00|0.00|100.00", "PY-000000001|0.00|40.00|60.00"}, lines.ToArray())

                    ' The statement shows the receipt only: ticked, it clears the statement balance; recorded, it
                    ' leaves the list and stays in the cleared balance.
                    cb.btnRecon.PerformClick()
                    Dim rec As frmBankRecon = cb.MdiChildren.OfType(Of frmBankRecon)().Single()
                    ' Both documents are listed, the receipt in row 1 and the payment in row 2.
                    Assert.Equal({"RC-000000001", "PY-000000001"}, {rec.flxRecon(1, 2), rec.flxRecon(2, 2)})
                    rec.nudStatement.Value = 100
                    ' The tick is assigned and then AfterEdit is invoked through reflection,
                    ' because assigning a cell does not raise it.
                    rec.flxRecon(1, 0) = True
                    rec.GetType().GetMethod("flxRecon_AfterEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(rec, {rec.flxRecon, New C1.Win.C1FlexGrid.RowColEventArgs(1, 0)})
                    ' The cleared 100 matches the 100 statement balance, leaving a difference of
                    ' 0.
                    Assert.Equal({100D, 0D}, {rec.nudCleared.Value, rec.nudDifference.Value})
                    DialogPlay.Play(Sub() rec.btnRecord.PerformClick(), Function(dlg) False)
                    ' After recording, the grid has two rows, the header and the payment; the
                    ' cleared balance stays at 100.
                    Assert.Equal({"2", "PY-000000001", "100.00"}, {rec.flxRecon.Rows.Count.ToString(), CStr(rec.flxRecon(1, 2)), rec.nudCleared.Value.ToString("0.00")})
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1000'", cn)
                cn.Open()
                ' The bank's balance is 100 − 40 = 60.
                Assert.Equal(60D, CDec(cmd.ExecuteScalar()))
            End Using
        End Sub

    End Class

End Namespace
