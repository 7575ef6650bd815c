' Runs a cash book session on one bank account. On load it enables each toolbar button and menu
' item from the current user's rights, asks the user to pick a bank account, and opens a grid
' window as an MDI child of itself. Changing the date filter drives RefreshForm, which reads the
' account's opening balance and journal entries over the shared connection and fills that grid
' with a balance-forward row and running balances in home or foreign currency. Each menu item
' opens at most one receipts, payments, VAT, transfer, reconciliation, deposit or batch child,
' preset with the session account, and each toolbar button just clicks its matching menu item. The
' session account and grid window must exist before the filter changes, because every query and
' child form reads them.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmCashBook

    ''' <summary>
    ''' Session bank account number and description, taken from the picker in LoadForm and handed to
    ''' every query and child form; they stay unset if the picker is cancelled.
    ''' </summary>
    Private intCBAccount As String
    Private strCBAccountDesc As String
    ''' <summary>
    ''' True when the account's currency differs from the home currency; set in RefreshForm and used
    ''' there to choose which amount columns feed the grid.
    ''' </summary>
    Private blnIsForeign As Boolean
    ''' <summary>
    ''' Grid window whose flxCashBook RefreshForm fills; it is Nothing until LoadForm creates it.
    ''' </summary>
    Private CashBookForm As frmCashBookAcct
#Region "Event handlers"
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Restores the main form if it is minimized and brings it forward, leaving this session open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub frmCashBook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnReceipts.Enabled = mSystemVariables.PL_oCurrentUser.ARReceipts
        mnuReceipts.Enabled = mSystemVariables.PL_oCurrentUser.ARReceipts
        btnPayments.Enabled = mSystemVariables.PL_oCurrentUser.APPayments
        mnuPayments.Enabled = mSystemVariables.PL_oCurrentUser.APPayments
        btnVATPayments.Enabled = mSystemVariables.PL_oCurrentUser.APPayTaxes
        mnuVATPayments.Enabled = mSystemVariables.PL_oCurrentUser.APPayTaxes
        btnBankTransfer.Enabled = mSystemVariables.PL_oCurrentUser.GLBankTrans
        mnuTransfer.Enabled = mSystemVariables.PL_oCurrentUser.GLBankTrans
        btnDeposits.Enabled = mSystemVariables.PL_oCurrentUser.GLDepositSlips
        mnuDeposit.Enabled = mSystemVariables.PL_oCurrentUser.GLDepositSlips
        btnRecon.Enabled = mSystemVariables.PL_oCurrentUser.GLRecon
        mnuRecon.Enabled = mSystemVariables.PL_oCurrentUser.GLRecon
        btnRecPayJournal.Enabled = mSystemVariables.PL_oCurrentUser.GLRecPayJournal
        mnuRecPayJournal.Enabled = mSystemVariables.PL_oCurrentUser.GLRecPayJournal
        'Load the session specific form
        LoadForm()
    End Sub

    ''' <summary>
    ''' Runs from Load. A cancelled picker closes the form and leaves the session account unset. On
    ''' OK it records the account, creates the grid window as an MDI child, and only then sets the
    ''' filter, because a change of index raises cboFilter_SelectedIndexChanged, which calls
    ''' RefreshForm against CashBookForm.
    ''' </summary>
    Private Sub LoadForm()
        'Pick a bank account
        Dim Acct As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, False, "All Currencies", "",
                                         mEnums.PL_DepartmentReq.No, Nothing, False, "", Nothing, False)
        Acct.Text = "Select Bank for Cash Book Session..."
        If Acct.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Me.Close()
            Return
        End If
        ' The account number is extracted from the picker's combined account/department string by
        ' GetAccountNumber.
        intCBAccount = GetAccountNumber(Acct.strPickedAcctDeptString)
        strCBAccountDesc = Acct.strPickedAccountDesc
        lblCurrentAccount.Text = (intCBAccount & " " & strCBAccountDesc)
        'Load CashBook form
        CashBookForm = New frmCashBookAcct
        CashBookForm.MdiParent = Me
        CashBookForm.Text = intCBAccount & " " & strCBAccountDesc
        CashBookForm.blnOpenViaCashBook = True
        CashBookForm.Show()
        ' Index 1 selects the three-month window; the resulting SelectedIndexChanged fills the
        ' grid, so this must come after CashBookForm is created.
        cboFilter.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Rebuilds the grid. The balance-forward row is the account's stored opening balance plus
    ''' every journal amount dated before the window start, and each following row adds its entry's
    ''' amount to a running balance, in date then journal-id order. Home-currency accounts use the
    ''' home amount columns, foreign ones the F columns. Any failure leaves only the header row and
    ''' shows the error.
    ''' </summary>
    Public Sub RefreshForm()
        'Set filter date
        Dim dat As DateTime
        ' Indexes 0 to 3 map to 1, 3, 6 or 24 months before the session date; any other index,
        ' such as -1 with nothing selected, returns before the grid is touched.
        Select Case cboFilter.SelectedIndex
            Case 0
                ' DateAdd keeps the day of month where the target month has it and otherwise uses
                ' that month's last day, so a session date on the 31st can move to the 30th or
                ' earlier.
                dat = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            Case 1
                dat = DateAdd(DateInterval.Month, -3, mSysVariables.dteSessionDate)
            Case 2
                dat = DateAdd(DateInterval.Month, -6, mSysVariables.dteSessionDate)
            Case 3
                dat = DateAdd(DateInterval.Month, -24, mSysVariables.dteSessionDate)
            Case Else
                Exit Sub
        End Select
        Try
            ' The shared connection is opened here if needed and closed again in Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Set up data retrieval commands
            CashBookForm.flxCashBook.Rows.Count = 1
            CashBookForm.flxCashBook.Redraw = False
            Dim AltColor As C1.Win.C1FlexGrid.CellStyle = CashBookForm.flxCashBook.Styles.Add("AltColor")
            AltColor.BackColor = Color.FromArgb(227, 235, 238)
            Dim comAcct As New SqlClient.SqlCommand("SELECT decOpenBalance, decOpenBalanceF, strCurrency FROM tblAccounts WHERE intGLNumber = @SQAcct", cn)
            comAcct.Parameters.AddWithValue("@SQAcct", intCBAccount)
            Dim decOpeningBalance As Decimal
            Using ReadAcct As SqlClient.SqlDataReader = comAcct.ExecuteReader
                ' A missing account row raises an exception that the Catch turns into an error
                ' dialog over an empty grid.
                If ReadAcct.HasRows = False Then Throw New AccountNotFoundException("Cash Book bank account was not found.")
                ReadAcct.Read()
                'Check if acct is foreign
                If CStr(ReadAcct.Item(2)) = mSystemVariables.PL_HomeCurrencyCode Then
                    decOpeningBalance = CType(ReadAcct.Item(0), Decimal) 'Return home balance
                    blnIsForeign = False
                    ' Only the toolbar button is restored here, while the foreign branch disables
                    ' both the button and the menu item, so VAT payments are not offered on a
                    ' foreign-currency account.
                    btnVATPayments.Enabled = mSystemVariables.PL_oCurrentUser.APPayTaxes
                Else
                    decOpeningBalance = CType(ReadAcct.Item(1), Decimal) 'Return foreign balance
                    blnIsForeign = True
                    btnVATPayments.Enabled = False
                    mnuVATPayments.Enabled = False
                End If
                ReadAcct.Close()
            End Using
            ' Stays 0 when there are no earlier entries, because the aggregate query returns one
            ' row and ISNULL turns an empty SUM into 0.
            Dim AgedBrought As Decimal = 0
            'Get any entries brought forward before the filter start date
            Dim comBroughtF As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0), ISNULL(SUM(tblJournalEnt.decAmountF),0) " & _
                                                        "FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                                        "WHERE (tblJournal.dteJournalDate < @SQStart) AND (tblJournalEnt.intGLNumber = @SQAcct)", cn)
            comBroughtF.Parameters.AddWithValue("@SQStart", dat)
            comBroughtF.Parameters.AddWithValue("@SQAcct", intCBAccount)
            Using ReadBrought As SqlClient.SqlDataReader = comBroughtF.ExecuteReader
                Do While ReadBrought.Read
                    If blnIsForeign = False Then
                        AgedBrought = CType(ReadBrought.Item(0), Decimal)
                    Else
                        AgedBrought = CType(ReadBrought.Item(1), Decimal)
                    End If
                Loop
                ReadBrought.Close()
            End Using
            ' Example: an opening balance of 1,000 and earlier entries summing to -250 give a
            ' balance forward of 750 in column 6.
            Dim dblBalF As Decimal = decOpeningBalance + AgedBrought
            ' Becomes row 1, right after the header; column 1 holds the label and column 6 the
            ' balance, the same column the entry rows use for their running balance.
            Dim bfRow As C1.Win.C1FlexGrid.Row = CashBookForm.flxCashBook.Rows.Add
            bfRow.Item(1) = "Balance Forward..."
            bfRow.Item(6) = dblBalF
            ' Cash Book entries
            Dim comCashBook As New SqlClient.SqlCommand("SELECT tblJournal.dteJournalDate, tblJournal.strComment, tblJournal.strSource, tblJournal.lngJourID, tblJournalEnt.decDebits, tblJournalEnt.decCredits, " & _
                                                        "tblJournalEnt.decAmount, tblJournalEnt.decDebitsF, tblJournalEnt.decCreditsF, tblJournalEnt.decAmountF " & _
                                                        "FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " & _
                                                        "WHERE tblJournalEnt.intGLNumber = @SQGlNumber " & _
                                                        "AND tblJournal.dteJournalDate >= @SQStart " & _
                                                        "ORDER BY tblJournal.dteJournalDate, tblJournal.lngJourID", cn)
            ' Same start date as the brought-forward query with the opposite comparison (>=
            ' against <), so each entry on the account is counted either in the balance forward or
            ' as a row, never both.
            comCashBook.Parameters.AddWithValue("@SQGlNumber", intCBAccount)
            comCashBook.Parameters.AddWithValue("@SQStart", dat)
            'Hold in running balance
            Dim dblRunningBalance As Decimal = dblBalF 'Start with balance forward amount
            Using ReadCashBook As SqlClient.SqlDataReader = comCashBook.ExecuteReader
                Do While ReadCashBook.Read
                    ' Columns 0 to 3 hold date, comment, source and journal id, 4 and 5 debits and
                    ' credits, and 6 the running balance. Continuing the example, a 200 entry
                    ' after a 750 balance forward shows 950, and a -100 entry after that shows
                    ' 850.
                    Dim FRow As C1.Win.C1FlexGrid.Row = CashBookForm.flxCashBook.Rows.Add
                    FRow.Item(0) = CType(ReadCashBook.Item(0), Date)
                    FRow.Item(1) = CType(ReadCashBook.Item(1), String)
                    FRow.Item(2) = CType(ReadCashBook.Item(2), String)
                    FRow.Item(3) = CType(ReadCashBook.Item(3), Long)
                    If blnIsForeign = False Then
                        FRow.Item(4) = CType(ReadCashBook.Item(4), Decimal)
                        FRow.Item(5) = CType(ReadCashBook.Item(5), Decimal)
                        dblRunningBalance += CType(ReadCashBook.Item(6), Decimal)
                        FRow.Item(6) = dblRunningBalance
                    Else
                        FRow.Item(4) = CType(ReadCashBook.Item(7), Decimal)
                        FRow.Item(5) = CType(ReadCashBook.Item(8), Decimal)
                        dblRunningBalance += CType(ReadCashBook.Item(9), Decimal)
                        FRow.Item(6) = dblRunningBalance
                    End If
                Loop
                ReadCashBook.Close()
            End Using
            'Add 3 blank rows...
            CashBookForm.flxCashBook.Rows.Add(3)
            'Make every 2nd row grey
            For r As Integer = 2 To CashBookForm.flxCashBook.Rows.Count - 1 Step 2
                ' Starts at row 2, the first entry row, so the header and balance-forward row stay
                ' unshaded and every even row after them, the three blank rows included, gets the
                ' AltColor style.
                CashBookForm.flxCashBook.Rows(r).Style = AltColor
            Next
        Catch ex As Exception
            ' Drops any partly filled rows so no partial running balances remain on screen.
            CashBookForm.flxCashBook.Rows.Count = 1
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs on success and failure alike, so painting is switched back on; errors while
            ' closing the connection are ignored.
            CashBookForm.flxCashBook.Redraw = True
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
        'Set focus on Balance Carried forward...
        CashBookForm.flxCashBook.ShowCell(CashBookForm.flxCashBook.Rows.Count - 1, 0)
    End Sub

    ''' <summary>
    ''' Brings the grid window back in front of the other session children.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        'Bring Account Window to Front
        CashBookForm.BringToFront()
    End Sub

    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFilter.SelectedIndexChanged
        ' Every grid refresh from the filter comes through here, including the one caused by
        ' LoadForm's index change.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Closes the MDI children whose border style is not SizableToolWindow; any exception raised
    ''' while closing is swallowed.
    ''' </summary>
    Private Sub mnuCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseAll.Click
        Try
            For Each frm As Form In Me.MdiChildren
                'If MDI Child form is not already closing
                If frm.FormBorderStyle <> Windows.Forms.FormBorderStyle.SizableToolWindow Then
                    'Close it
                    frm.Close()
                End If
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Cascades the session's child windows; layout errors are ignored.
    ''' </summary>
    Private Sub mnuArrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuArrange.Click
        Try
            Me.LayoutMdi(MdiLayout.Cascade)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reuses an existing receipts child if there is one: it is minimized, brought to front and
    ''' maximized again instead of a second copy being opened. A new one gets the session account,
    ''' has its find button hidden and is flagged as opened from the cash book.
    ''' </summary>
    Private Sub mnuReceipts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReceipts.Click
        'Check to see if form is open
        For Each item As Form In Me.MdiChildren
            If TypeOf item Is frmReceipts Then
                item.WindowState = FormWindowState.Minimized
                item.BringToFront()
                item.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next

        'Form not open so open it
        Dim Receipts As New frmReceipts
        Receipts.cmdFind1.Visible = False
        Receipts.blnUsingCashBook = True
        Receipts.intCBAccount = intCBAccount
        Receipts.strCBAcctDesc = strCBAccountDesc
        Receipts.MdiParent = Me
        Receipts.blnOpenViaCashBook = True
        Receipts.WindowState = FormWindowState.Maximized
        Receipts.Show()
    End Sub
    ''' <summary>
    ''' The toolbar button delegates to the menu item so both share one code path and one
    ''' single-instance check.
    ''' </summary>
    Private Sub btnReceipts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceipts.Click
        mnuReceipts.PerformClick()
    End Sub
    ''' <summary>
    ''' Same single-instance pattern as receipts, for payments.
    ''' </summary>
    Private Sub mnuPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPayments.Click
        'Check to see if form is open
        For Each item As Form In Me.MdiChildren
            If TypeOf item Is frmPayments Then
                item.WindowState = FormWindowState.Minimized
                item.BringToFront()
                item.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next

        'Form not open so open it
        Dim Payments As New frmPayments
        Payments.cmdFind1.Visible = False
        Payments.blnUsingCashBook = True
        Payments.intCBAccount = intCBAccount
        Payments.strCBAcctDesc = strCBAccountDesc
        Payments.MdiParent = Me
        Payments.blnOpenViaCashBook = True
        Payments.WindowState = FormWindowState.Maximized
        Payments.Show()
    End Sub
    Private Sub btnPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayments.Click
        mnuPayments.PerformClick()
    End Sub

    ''' <summary>
    ''' VAT payments and bank transfers receive the session account through their from-account text
    ''' boxes rather than the intCBAccount fields, and have blnDontClearFromOnNew set alongside it.
    ''' </summary>
    Private Sub mnuVATPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVATPayments.Click
        'Check to see if form is open
        For Each item As Form In Me.MdiChildren
            If TypeOf item Is frmPaymentsVAT Then
                item.WindowState = FormWindowState.Minimized
                item.BringToFront()
                item.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next

        'Form not open so open it
        Dim PaymentsVAT As New frmPaymentsVAT
        PaymentsVAT.cmdFindFrom.Visible = False
        PaymentsVAT.txtAcctFrom.Text = intCBAccount
        PaymentsVAT.txtDescFrom.Text = strCBAccountDesc
        PaymentsVAT.blnDontClearFromOnNew = True
        PaymentsVAT.MdiParent = Me
        PaymentsVAT.blnOpenViaCashBook = True
        PaymentsVAT.WindowState = FormWindowState.Maximized
        PaymentsVAT.Show()
    End Sub
    Private Sub btnVATPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVATPayments.Click
        mnuVATPayments.PerformClick()
    End Sub

    ''' <summary>
    ''' Like VAT payments, the transfer form gets the session account as its from-account.
    ''' </summary>
    Private Sub mnuTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransfer.Click
        'Check to see if form is open
        For Each item As Form In Me.MdiChildren
            If TypeOf item Is frmBankTransfer Then
                item.WindowState = FormWindowState.Minimized
                item.BringToFront()
                item.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next

        'Form not open so open it
        Dim BankTransfer As New frmBankTransfer
        BankTransfer.cmdFindFrom.Visible = False
        BankTransfer.txtAcctFrom.Text = intCBAccount
        BankTransfer.txtDescFrom.Text = strCBAccountDesc
        BankTransfer.blnDontClearFromOnNew = True
        BankTransfer.MdiParent = Me
        BankTransfer.blnOpenViaCashBook = True
        BankTransfer.WindowState = FormWindowState.Maximized
        BankTransfer.Show()
    End Sub
    Private Sub btnBankTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBankTransfer.Click
        mnuTransfer.PerformClick()
    End Sub

    ''' <summary>
    ''' Reconciliation is only opened when the account's bitRecon flag is set. ExecuteScalar returns
    ''' Nothing when no account row matches, which CType turns into False, so a missing account is
    ''' reported the same way as a non-reconcilable one. Exit Sub in the Catch still runs Finally,
    ''' which closes the connection.
    ''' </summary>
    Private Sub mnuRecon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecon.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim comReconable As New SqlClient.SqlCommand("SELECT bitRecon FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
            comReconable.Parameters.AddWithValue("@SQNumber", intCBAccount)
            Dim blnReconable As Boolean = CType(comReconable.ExecuteScalar, Boolean)
            If blnReconable = False Then Throw New InvalidUserOperationException("Account " & intCBAccount & " is not setup for reconciliation.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
        'Check to see if form is open
        For Each item As Form In Me.MdiChildren
            ' Checked only after the account passes, so an existing reconciliation window is not
            ' brought forward for an account that fails the check.
            If TypeOf item Is frmBankRecon Then
                item.WindowState = FormWindowState.Minimized
                item.BringToFront()
                item.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next

        'Form not open so open it
        Dim BankRecon As New frmBankRecon
        BankRecon.cmdFind1.Visible = False
        BankRecon.MdiParent = Me
        BankRecon.blnOpenViaCashBook = True
        BankRecon.Show()
        ' The account fields are filled after Show and before SetupForm, so SetupForm runs with
        ' the session account already in place.
        BankRecon.txtAcct1.Text = intCBAccount
        BankRecon.txtDesc1.Text = strCBAccountDesc
        BankRecon.WindowState = FormWindowState.Maximized
        BankRecon.SetupForm() 'Added here so we can edit...
    End Sub
    Private Sub btnRecon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecon.Click
        mnuRecon.PerformClick()
    End Sub
    ''' <summary>
    ''' Deposit slips follow the receipts pattern and receive the account through intCBAccount and
    ''' strCBAcctDesc.
    ''' </summary>
    Private Sub mnuDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeposit.Click
        'Check to see if form is open
        For Each item As Form In Me.MdiChildren
            If TypeOf item Is frmDepositSlips Then
                item.WindowState = FormWindowState.Minimized
                item.BringToFront()
                item.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next

        'Form not open so open it
        Dim Deposit As New frmDepositSlips
        Deposit.cmdFind1.Visible = False
        Deposit.blnUsingCashBook = True
        Deposit.intCBAccount = intCBAccount
        Deposit.strCBAcctDesc = strCBAccountDesc
        Deposit.MdiParent = Me
        Deposit.blnOpenViaCashBook = True
        Deposit.WindowState = FormWindowState.Maximized
        Deposit.Show()
    End Sub
    Private Sub btnDeposits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeposits.Click
        mnuDeposit.PerformClick()
    End Sub
    Private Sub btnRecPayJournal_Click(sender As Object, e As EventArgs) Handles btnRecPayJournal.Click
        mnuRecPayJournal.PerformClick()
    End Sub

    ''' <summary>
    ''' The batch journal child follows the same single-instance pattern and receives the session
    ''' account the same way as receipts.
    ''' </summary>
    Private Sub mnuRecPayJournal_Click(sender As Object, e As EventArgs) Handles mnuRecPayJournal.Click
        'Check to see if form is open
        For Each item As Form In Me.MdiChildren
            If TypeOf item Is frmCashBookBatch Then
                item.WindowState = FormWindowState.Minimized
                item.BringToFront()
                item.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next

        'Form not open so open it
        Dim RecPayJournal As New frmCashBookBatch
        RecPayJournal.cmdFind1.Visible = False
        RecPayJournal.blnUsingCashBook = True
        RecPayJournal.intCBAccount = intCBAccount
        RecPayJournal.strCBAcctDesc = strCBAccountDesc
        RecPayJournal.MdiParent = Me
        RecPayJournal.blnOpenViaCashBook = True
        RecPayJournal.WindowState = FormWindowState.Maximized
        RecPayJournal.Show()
    End Sub
#End Region

End Class
End Namespace
