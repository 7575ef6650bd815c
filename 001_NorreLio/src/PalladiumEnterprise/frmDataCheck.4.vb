' Rebuilds the data check screen from one pass over DataIntegrityDB, whose async queries are each
' waited on in turn. Every ledger comparison is made between figures formatted to two decimals,
' and each mismatch, failed check or listed account row clears the shared isBalanced flag, which
' starts out True. CheckStatus clears the same flag when it turns a check into its status text, so
' the status message and icons are set only after every check has run. AddAccountRow fills the
' three account lists. The serial/lot lists are then cleared and reloaded on the open connection,
' which the Finally closes again.
Imports Palladium.DataAccess.Repository.ControlPanel
Imports Palladium.Entities
Imports SystemText = Palladium.Common.Shared.SystemVariables

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmDataCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the company summary (the ledger's debits and credits, the receivables, payables and
    ''' inventory accounts against their open documents and items), the ledger account checks, the
    ''' inventory summary and integrity checks and the serial/lot lists, and sets isBalanced, which
    ''' the summary tab shows. The figures are 012's DataIntegrityDB's, compared as the WPF data
    ''' integrity view compares them (formatted to two decimals).
    ''' </summary>
    Private Sub RefreshForm()
        ' Any failure goes to the error dialog, so the screen may be left partly filled.
        Try
            Dim oDB As New DataIntegrityDB()
            Dim lstAccounts As List(Of AccountEntity) = oDB.GetAccountList().GetAwaiter().GetResult().ToList()
            ' Must come before the comparisons and CheckStatus calls below, because they only ever
            ' set it to False.
            isBalanced = True

            ' Because formatted text is compared, differences that round away at two decimals
            ' count as balanced. For example, debits of 1000.004 and credits of 1000.001 both show
            ' "1,000.00" and pass.
            lblTotalDebits.Text = lstAccounts.Where(Function(a) a.AccType = mEnums.PL_AccountType.Asset Or a.AccType = mEnums.PL_AccountType.Expenditure).Sum(Function(a) a.Balance).ToString("#,##0.00")
            lblTotalCredits.Text = lstAccounts.Where(Function(a) a.AccType = mEnums.PL_AccountType.Liability Or a.AccType = mEnums.PL_AccountType.Income Or (a.AccType = mEnums.PL_AccountType.Equity And Not a.LinkCEarnings)).Sum(Function(a) a.Balance).ToString("#,##0.00")
            If lblTotalDebits.Text <> lblTotalCredits.Text Then isBalanced = False

            ' Receivables: the AR account against the open customer documents; a deposit account of
            ' its own against the deposits not yet invoiced.
            lblARBal.Text = lstAccounts.Where(Function(a) a.LinkAR).Select(Function(a) a.Balance).FirstOrDefault().ToString("#,##0.00")
            ' Nothing when no account is deposit-linked, which leads to the Else branch. A deposit
            ' account that is also the AR account is handled the same way.
            Dim oDeposit As AccountEntity = lstAccounts.FirstOrDefault(Function(a) a.LinkDeposit)
            If oDeposit IsNot Nothing AndAlso Not oDeposit.LinkAR Then
                ' An asset-type deposit account's balance is shown negated. For example, a balance
                ' of -250 shows as "250.00".
                lblDepositBalance.Text = If(oDeposit.AccType = mEnums.PL_AccountType.Asset, -oDeposit.Balance, oDeposit.Balance).ToString("#,##0.00")
                lblOpenRecInv.Text = oDB.GetOpenRecInvSeparate().GetAwaiter().GetResult().ToString("#,##0.00")
                lblSalesDeposits.Text = oDB.GetSalesDeposite().GetAwaiter().GetResult().ToString("#,##0.00")
                If lblDepositBalance.Text <> lblSalesDeposits.Text Then isBalanced = False
            Else
                lblDepositBalance.Text = "-"
                lblOpenRecInv.Text = oDB.GetOpenRecInv().GetAwaiter().GetResult().ToString("#,##0.00")
                lblSalesDeposits.Text = "-"
            End If
            ' Runs in both branches. When no account is AR-linked, the balance side is the decimal
            ' default and shows "0.00".
            If lblARBal.Text <> lblOpenRecInv.Text Then isBalanced = False

            ' Payables likewise, with the prepayment account.
            lblAPBal.Text = lstAccounts.Where(Function(a) a.LinkAP).Select(Function(a) a.Balance).FirstOrDefault().ToString("#,##0.00")
            Dim oPrePay As AccountEntity = lstAccounts.FirstOrDefault(Function(a) a.LinkPrePay)
            If oPrePay IsNot Nothing AndAlso Not oPrePay.LinkAP Then
                ' The sign rule is the reverse of the deposit one: an asset-type prepayment
                ' balance is kept as it is, and any other type is negated.
                lblPrePayBalance.Text = If(oPrePay.AccType = mEnums.PL_AccountType.Asset, oPrePay.Balance, -oPrePay.Balance).ToString("#,##0.00")
                lblOpenPayInv.Text = oDB.GetOpenPayInvSeparate().GetAwaiter().GetResult().ToString("#,##0.00")
                lblPurchasePrepayments.Text = oDB.GetPurchasePrepayments().GetAwaiter().GetResult().ToString("#,##0.00")
                If lblPrePayBalance.Text <> lblPurchasePrepayments.Text Then isBalanced = False
            Else
                lblPrePayBalance.Text = "-"
                lblOpenPayInv.Text = oDB.GetOpenPayInv().GetAwaiter().GetResult().ToString("#,##0.00")
                lblPurchasePrepayments.Text = "-"
            End If
            If lblAPBal.Text <> lblOpenPayInv.Text Then isBalanced = False

            ' Inventory: each inventory account against the value of the items on it.
            Dim lstInvSummary As List(Of InvSummaryEntity) = oDB.GetAccountSummary().GetAwaiter().GetResult().ToList()
            ' With non-integrated stock only the captions change here. The comparison below is
            ' then skipped, so a difference there does not clear isBalanced.
            Label4.Text = If(PL_NonIntegratedStock, SystemText.invBalPeriodic, SystemText.invBal) & ":"
            Label12.Text = If(PL_NonIntegratedStock, SystemText.invBalOnHandPeriodic, SystemText.invBalOnHand) & ":"
            ' An empty AccBal or InvBal counts as zero, both in these totals and in the rows
            ' below.
            lblInvBal.Text = lstInvSummary.Sum(Function(i) If(i.AccBal, 0D)).ToString("#,##0.00")
            lblActInventoryBal.Text = lstInvSummary.Sum(Function(i) If(i.InvBal, 0D)).ToString("#,##0.00")
            If lblInvBal.Text <> lblActInventoryBal.Text And Not PL_NonIntegratedStock Then isBalanced = False
            lvwInvSum.Items.Clear()
            For Each oSum As InvSummaryEntity In lstInvSummary
                With lvwInvSum.Items.Add(oSum.GLNumber)
                    .SubItems.Add(oSum.Description)
                    .SubItems.Add(If(oSum.AccBal, 0D).ToString("#,##0.00"))
                    .SubItems.Add(If(oSum.InvBal, 0D).ToString("#,##0.00"))
                    .SubItems.Add(oSum.Variance.ToString("#,##0.00"))
                End With
            Next
            ' The fix moves variances between the inventory accounts, so it is offered only when
            ' they add up to the items' value.
            cmdInvFix.Enabled = lstInvSummary.Any(Function(i) i.Variance <> 0D) And Not PL_NonIntegratedStock And lblInvBal.Text = lblActInventoryBal.Text

            ' Ledger accounts: last year's records, this year's opening balances against last
            ' year's end, and balances against the opening balance and the journal entries.
            lvwAcct1.Items.Clear()
            For Each oAcc As AccountWithLY In oDB.GetAccountWithLYBal().GetAwaiter().GetResult()
                AddAccountRow(lvwAcct1, oAcc.GLNumber, oAcc.Desc, oAcc.OpenBalance, oAcc.LYEndBalance, oAcc.Variance)
            Next
            lvwAcct2.Items.Clear()
            ' The year-end comparison runs only when some account has a nonzero last-year opening
            ' balance. Classes 27 and 28 are excluded, and so are types ordered at or after Income
            ' in the enum.
            If lstAccounts.Any(Function(a) a.LYOpenBalance <> 0D) Then
                For Each oAcc As AccountEntity In lstAccounts.Where(Function(a) a.OpenBalance <> a.LYEndBalance And a.AccClass <> 27 And a.AccClass <> 28 And a.AccType < mEnums.PL_AccountType.Income)
                    AddAccountRow(lvwAcct2, oAcc.GLNumber, oAcc.Description, oAcc.OpenBalance, oAcc.LYEndBalance, oAcc.OpenBalance - oAcc.LYEndBalance)
                Next
            End If
            lvwAcct3.Items.Clear()
            For Each oAcc As AccountWithLY In oDB.GetAccountWithJournalVariance().GetAwaiter().GetResult()
                ' Takes the opening balance from the account list, or 0 when the GL number is not
                ' there. The fifth column is the journal row's balance minus that opening.
                Dim decOpen As Decimal = lstAccounts.Where(Function(a) a.GLNumber = oAcc.GLNumber).Select(Function(a) a.OpenBalance).FirstOrDefault()
                AddAccountRow(lvwAcct3, oAcc.GLNumber, oAcc.Desc, decOpen, oAcc.LYEndBalance, oAcc.OpenBalance - decOpen, oAcc.Variance)
            Next
            ' Any row in any of the three lists fails the summary.
            If lvwAcct1.Items.Count + lvwAcct2.Items.Count + lvwAcct3.Items.Count > 0 Then isBalanced = False

            ' Inventory integrity.
            Dim lstInv As List(Of InvEntity) = oDB.GetInvEntity().GetAwaiter().GetResult().ToList()
            ' When this is True, checks 2 and 5 show N/A without calling CheckStatus, so they
            ' never affect isBalanced.
            Dim blnNegInvMovingAvg As Boolean = oDB.GetNegInvMovingAvg().GetAwaiter().GetResult()
            lblCheck1.Text = CheckStatus(oDB.GetUnbalancedInvCount().GetAwaiter().GetResult() = 0)
            lblCheck2.Text = If(blnNegInvMovingAvg, SystemText.StatusNA, CheckStatus(Not lstInv.Any(Function(i) i.SumValue < 0 And i.Type = mEnums.PL_InvItemType.Stock)))
            lblCheck3.Text = CheckStatus(Not lstInv.Any(Function(i) i.Type <> mEnums.PL_InvItemType.Stock And i.Type <> mEnums.PL_InvItemType.Buyout And i.SumValue <> 0))
            lblCheck5.Text = If(blnNegInvMovingAvg, SystemText.StatusNA, CheckStatus(oDB.GetOrphanedValuesCount().GetAwaiter().GetResult() = 0))
            ' Check 6 has three outcomes. Non-integrated stock gives N/A. A tracking count above
            ' zero fails through CheckStatus. Otherwise it shows Matched without calling
            ' CheckStatus.
            If PL_NonIntegratedStock Then
                lblCheck6.Text = SystemText.StatusNA
            ElseIf oDB.GetInvTrackingDataCount().GetAwaiter().GetResult() > 0 Then
                lblCheck6.Text = CheckStatus(False)
            Else
                lblCheck6.Text = SystemText.StatusMatched
            End If

            lblStatusMessage.Text = If(isBalanced, "The company's ledgers are in balance.", "The company's ledgers are not in balance: see the tabs below.")
            pbxOk.Visible = isBalanced
            pbxStop.Visible = Not isBalanced

            ' Opened for RefreshSerialLotRecord. The Finally closes it even when that call throws.
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwSNDupMove.Items.Clear()
            lvwSNDiffLocation.Items.Clear()
            lvwSNDiffQty.Items.Clear()
            RefreshSerialLotRecord()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The inner Try keeps a failing Close from replacing the exception already
                ' reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ' A failed check fails the summary too.
    Private Function CheckStatus(ByVal blnPassed As Boolean) As String
        ' Only ever clears the flag, so one failed check is enough.
        If Not blnPassed Then isBalanced = False
        Return If(blnPassed, SystemText.StatusPassed, SystemText.StatusFailed)
    End Function

    ''' <summary>
    ''' Adds one column per amount, in the order passed. lvwAcct3 gets four amounts, while the other
    ''' lists get three.
    ''' </summary>
    Private Sub AddAccountRow(ByVal lvw As ListView, ByVal strGLNumber As String, ByVal strDesc As String, ByVal ParamArray decAmounts() As Decimal)
        With lvw.Items.Add(strGLNumber)
            .SubItems.Add(strDesc)
            For Each decAmount As Decimal In decAmounts
                .SubItems.Add(decAmount.ToString("#,##0.00"))
            Next
        End With
    End Sub

End Class
End Namespace
