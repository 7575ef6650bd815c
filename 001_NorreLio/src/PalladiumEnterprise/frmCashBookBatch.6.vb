' Enters, records, reopens and recalls a cash book batch of receipts and payments. Load picks the
' bank account, builds the tax code objects and calls ClearForm, which empties both grids and
' previews the next journal entry number. The grids' edit and button handlers fill each line: 1
' account, 2 description, 3 reference, 4 comment, 5 amount before tax, 6 tax code, 7 tax, 8 total
' and 9 the clTaxLine. They also keep one blank line at the end, and CalcTotal sums column 8.
' FileRecord writes the journal and the batch tables in one transaction, and LoadDocument and
' btnRecall_Click read them back through FillLines. lngJournalID, lngAdjJournalID and
' blnAdjustingEntry decide whether recording starts a new batch or reverses and replaces the one
' on screen.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCashBookBatch

    ' The journal and date of the batch on screen, kept for the reversal when it is adjusted
    ' (btnAdjust_Click clears lngJournalID).
    Private lngAdjJournalID As Long = 0
    ''' <summary>
    ''' The reversal in FileRecord is dated with the original journal's date, not with the date on
    ''' screen.
    ''' </summary>
    Private dteAdjJournalDate As Date

    Private Sub frmCashBookBatch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = mSystemVariables.PL_NameRecord
        Try
            If blnUsingCashBook Then
                ' When opened from the cash book, its bank account is used as the batch's bank.
                txtAcct1.Text = intCBAccount
                txtDesc1.Text = strCBAcctDesc
            Else
                Dim clLinkedAcct As New clLinkedAccounts(mSysVariables.dteSessionDate)
                ' The linked default bank is filled in only when the user has access to it.
                ' Otherwise txtAcct1 stays empty, and FileRecord refuses to record until a bank is
                ' picked.
                If New clAcctSecurity().GLAccountAccess(clLinkedAcct.DefaultBank, mSystemVariables.PL_oCurrentUser.UserName) Then
                    txtAcct1.Text = clLinkedAcct.DefaultBank
                    txtDesc1.Text = clLinkedAcct.DefaultBankDESC
                End If
            End If
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Receipts use the sales tax codes and payments use the purchase tax codes. Both
            ' objects are built on the open connection.
            oTaxCodesReceipts = New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn)
            oTaxCodesPayments = New clTaxCodes(modTxFunctions.PL_TaxType.Purchases, cn)
            oCustomerExemptions = New clTaxExemptions()
            oVendorExemptions = New clTaxExemptions()
            ' The tax codes marked (frmTaxes) as the cash book payments' and receipts' defaults.
            strDefCBPayments = CStr(If(New SqlCommand("SELECT TOP 1 strTaxCode FROM tblTaxCodes WHERE bitDefCBPayments = 1", cn).ExecuteScalar(), ""))
            strDefCBReceipts = CStr(If(New SqlCommand("SELECT TOP 1 strTaxCode FROM tblTaxCodes WHERE bitDefCBReceipts = 1", cn).ExecuteScalar(), ""))
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' The picker range starts one month before the session date and ends at the year end.
        ' btnOpen_Click passes this range to the picker and keeps whatever range the user left
        ' there.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds
        ClearForm()
    End Sub

    Private Sub frmCashBookBatch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The grids' AfterEdit skips its checks while the form closes.
        Me.Tag = "Closing"
    End Sub

    Private Sub mnuFileClose_Click(sender As Object, e As EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click, mnuNavHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub cmdFind1_Click(sender As Object, e As EventArgs) Handles cmdFind1.Click
        Dim frmLookup As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, True, "All Currencies", "", mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)
        If frmLookup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcct1.Text = frmLookup.strPickedAcctDeptString
            txtDesc1.Text = frmLookup.strPickedAccountDesc
        End If
    End Sub

    ''' <summary>The recorded batches (of the cash book's bank when opened from it) in the journal entry picker.</summary>
    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        Dim frmJEPicker As New frmJournalEntryPicker(If(blnUsingCashBook, intCBAccount, ""))
        frmJEPicker.blnReceiptPaymentJournal = True
        frmJEPicker.dtePickerStartDate = dtePickerStartDate
        frmJEPicker.dtePickerEndDate = dtePickerEndDate
        Dim result As DialogResult = frmJEPicker.ShowDialog(Me)
        ' The picker's dates are stored even when it is cancelled, so the next Open starts from
        ' the range last shown.
        dtePickerStartDate = frmJEPicker.dtpStart.Value
        dtePickerEndDate = frmJEPicker.dtpEnd.Value
        If result = Windows.Forms.DialogResult.OK Then LoadDocument(frmJEPicker.strPickedDocID)
    End Sub

    Private Sub ClearForm()
        ' With no journal and not adjusting, the next FileRecord takes the new-batch path.
        lngJournalID = 0
        lngAdjJournalID = 0
        blnAdjustingEntry = False
        dtpDate.MinDate = dteEarliestAllowed
        dtpDate.MaxDate = dteMaximumAllowed
        dtpDate.Value = mSysVariables.dteSessionDate
        dtpDate.Enabled = True
        txtComment.Text = ""
        txtComment.ReadOnly = False
        cmdFind1.Enabled = True
        cboUpdateBank.SelectedIndex = intDefUpdateBank
        nudExchange.Value = 1
        For Each flx As C1.Win.C1FlexGrid.C1FlexGrid In {flxReceipts, flxPayments}
            ' Only the heading row is kept. AllowEditing is set before the checks below because
            ' ValidateGridAddNewIfNeeded does nothing on a read-only grid.
            flx.Rows.Count = 1
            flx.AllowEditing = True
            flx.AllowDelete = True
        Next
        ' With only the heading row the check loop runs zero times, so each grid gets exactly one
        ' blank line.
        ValidateGridAddNewIfNeededReceipts()
        ValidateGridAddNewIfNeededPayments()
        CalcTotal()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' tblLastIDs holds the last number used, so 1 is added. This is only a preview:
            ' FileRecord reads the number again inside its transaction.
            lngNextJENumber = CLng(New SqlCommand("SELECT ISNULL(MAX(lngJENumber), 0) + 1 FROM tblLastIDs", cn).ExecuteScalar())
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        txtDocNumber.Text = GetNextDocNumber()
        btnRecord.Enabled = True
        ' Adjust and Save become available only through LockDownAfterRecord, after a batch is
        ' recorded or loaded.
        btnAdjust.Enabled = False
        btnSave.Enabled = False
    End Sub

    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm()
    End Sub

    ''' <summary>
    ''' Batches share the journal entries' numbers (tblLastIDs.lngJENumber, "JE-"): the report
    ''' viewer opens a "JE" document of a cash book line as a cash book batch.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        ' AddIncrement changes the stored counter itself, so FileRecord's retry loop moves it on
        ' by one each time round.
        lngNextJENumber += AddIncrement
        ' Zeros pad the number to nine digits. For example, 42 gets seven zeros and gives
        ' "JE-000000042", and a user JENumber of "AB" gives "JE-AB-000000042". A number of nine or
        ' more digits gets no padding.
        Dim doc As String = New String("0"c, Math.Max(0, 9 - Len(CStr(lngNextJENumber))))
        If Len(mSystemVariables.PL_oCurrentUser.JENumber) > 0 Then doc = mSystemVariables.PL_oCurrentUser.JENumber & "-" & doc
        Return "JE-" & doc & lngNextJENumber
    End Function

    Private Sub LockDownAfterRecord()
        ' After recording or loading, the batch is read-only until Adjust is used or a new batch
        ' is started.
        dtpDate.Enabled = False
        txtComment.ReadOnly = True
        cmdFind1.Enabled = False
        chkAutoIncrement.Enabled = False
        flxReceipts.AllowEditing = False
        flxReceipts.AllowDelete = False
        flxPayments.AllowEditing = False
        flxPayments.AllowDelete = False
        btnRecord.Enabled = False
        btnAdjust.Enabled = True
        btnSave.Enabled = True
        nudExchange.Enabled = False
        cmdExchange.Enabled = False
        ' Clearing the flag means a later record only reverses when the adjust path sets it again.
        blnAdjustingEntry = False
    End Sub

    ''' <summary>Receipts (into the bank) total in nudDebits, payments (out of it) in nudCredits.</summary>
    Private Sub CalcTotal()
        ' Row 0 is the heading and is skipped. Empty cells count as zero, and column 8 is the line
        ' total including tax.
        Dim decReceipts As Decimal = 0, decPayments As Decimal = 0
        For i As Integer = 1 To flxReceipts.Rows.Count - 1
            decReceipts += CDec(If(flxReceipts(i, 8), 0D))
        Next
        For i As Integer = 1 To flxPayments.Rows.Count - 1
            decPayments += CDec(If(flxPayments(i, 8), 0D))
        Next
        ' Receipts go into the bank, so they show as debits; payments show as credits.
        nudDebits.Value = decReceipts
        nudCredits.Value = decPayments
    End Sub

    Private Sub ValidateGridAddNewIfNeededReceipts()
        ValidateGridAddNewIfNeeded(flxReceipts)
    End Sub

    Private Sub ValidateGridAddNewIfNeededPayments()
        ValidateGridAddNewIfNeeded(flxPayments)
    End Sub

    ' A new line is added only when every line has an account and a description.
    Private Sub ValidateGridAddNewIfNeeded(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid)
        ' Locked grids never gain a blank line.
        If Not flx.AllowEditing Then Exit Sub
        For i As Integer = 1 To flx.Rows.Count - 1
            ' Any line that lacks an account or a description stops the add. For example, with row
            ' 1 complete and row 2 blank, no row is added, so there is at most one blank line at
            ' the end.
            If Len(CStr(flx(i, 1))) = 0 OrElse Len(CStr(flx(i, 2))) = 0 Then Exit Sub
        Next
        flx.Rows.Count += 1
    End Sub

    ''' <summary>Marks the tax code last chosen as the cash book payments' default (tblTaxCodes).</summary>
    Private Sub SaveDefaultPayments(ByVal TaxCode As String)
        ' One UPDATE sets the flag on rows with the chosen code and clears it on every other row.
        ' The caller must have opened cn first.
        Dim cmd As New SqlCommand("UPDATE tblTaxCodes SET bitDefCBPayments = CASE WHEN strTaxCode = @SQTaxCode THEN 1 ELSE 0 END", cn)
        cmd.Parameters.AddWithValue("@SQTaxCode", TaxCode)
        cmd.ExecuteNonQuery()
        ' New payment lines take this default from now on.
        strDefCBPayments = TaxCode
    End Sub

    ''' <summary>
    ''' Works like SaveDefaultPayments for the receipts flag. The caller must open cn.
    ''' </summary>
    Private Sub SaveDefaultReceipts(ByVal TaxCode As String)
        Dim cmd As New SqlCommand("UPDATE tblTaxCodes SET bitDefCBReceipts = CASE WHEN strTaxCode = @SQTaxCode THEN 1 ELSE 0 END", cn)
        cmd.Parameters.AddWithValue("@SQTaxCode", TaxCode)
        cmd.ExecuteNonQuery()
        strDefCBReceipts = TaxCode
    End Sub

    ''' <summary>
    ''' Payment lines as flxReceipts_AfterEdit enters receipt lines: the account (checked against
    ''' tblAccounts as there), then the default payments tax code and the amounts through the tax line.
    ''' </summary>
    Private Sub flxPayments_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPayments.AfterEdit
        strAutoSearch = ""
        ' blnGridFocus is true while this handler moves the selection itself, and any AfterEdit
        ' raised during that time returns at once.
        If Me.Tag = "Closing" OrElse blnGridFocus Then Exit Sub
        ' The text is kept before the row is cleared, so a failed lookup can reopen the picker
        ' with it.
        Dim strEntered As String = CStr(flxPayments(e.Row, 1))
        Try
            Select Case e.Col
                Case 1
                    ' The department is read from the typed text before the row is cleared.
                    Dim intDeptNum As Integer = If(PL_DepartmentsEnabled, mSysFunctions.GetDepartmentNumber(strEntered), 0)
                    ' Changing the account drops the line's earlier amounts, tax code and tax
                    ' object.
                    flxPayments.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' Only active, non-bank accounts are accepted, in the home currency or the
                    ' chosen currency. When multicurrency is off, both currency parameters are the
                    ' home currency.
                    Dim cmd As New SqlCommand("SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitInactive = 0 AND bitBank = 0 AND intGLNumber = @SQGLNumber AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)", cn)
                    cmd.Parameters.AddWithValue("@SQGLNumber", mSysFunctions.GetAccountNumber(strEntered))
                    cmd.Parameters.AddWithValue("@SQHomeCurrency", PL_HomeCurrencyCode)
                    cmd.Parameters.AddWithValue("@SQForeignCurrency", If(PL_MulticurrencyEnabled, cboCurrencyCodes.Text, PL_HomeCurrencyCode))
                    Using rdr As SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                        ' The throw reaches the Catch. For example, typing "41" with no such
                        ' account beeps and opens the account picker searching for "41".
                        If Not rdr.Read() Then Throw New InvalidUserOperationException("Account not found.")
                        flxPayments(e.Row, 1) = mSysFunctions.GetAccountNumberForDisplay(CStr(rdr(0)), intDeptNum)
                        flxPayments(e.Row, 2) = CStr(rdr(1))
                    End Using
                    ' A new line's reference defaults to the document number and its comment to
                    ' the batch comment.
                    flxPayments(e.Row, 3) = txtDocNumber.Text
                    flxPayments(e.Row, 4) = txtComment.Text
                    flxPayments(e.Row, 5) = 0D
                    flxPayments(e.Row, 7) = 0D
                    flxPayments(e.Row, 8) = 0D
                    ' With tax set up, the line gets the default payments code and a fresh tax
                    ' object. Without tax, column 9 stays empty, and FileRecord posts no tax for
                    ' the line.
                    flxPayments(e.Row, 6) = If(oTaxCodesPayments.TaxNotSetup, "", strDefCBPayments)
                    If Not oTaxCodesPayments.TaxNotSetup Then flxPayments(e.Row, 9) = New clTaxLine(oTaxCodesPayments, oVendorExemptions, Nothing) With {.InputTaxCode = strDefCBPayments}
                    ' The flag is set when the account came from the picker. The selection then
                    ' moves on to the comment column.
                    If blnAcctDialogUsed Then
                        blnGridFocus = True
                        flxPayments.Select(e.Row, 4, True)
                        blnGridFocus = False
                        blnAcctDialogUsed = False
                    End If
                Case 4
                    ' Comments are cut to their first 50 characters.
                    If Len(CStr(flxPayments(e.Row, 4))) > 50 Then flxPayments(e.Row, 4) = Mid(CStr(flxPayments(e.Row, 4)), 1, 50)
                Case 5, 6
                    blnDTLinesChanged = True
                    ' A negative amount is turned positive, for example -25 becomes 25. Which side
                    ' a line posts to comes from its grid, not from its sign.
                    If CDec(If(flxPayments(e.Row, 5), 0D)) < 0 Then flxPayments(e.Row, 5) = -CDec(flxPayments(e.Row, 5))
                    ' Column 8 first takes the amount before tax, and keeps it when the line has
                    ' no tax code.
                    flxPayments(e.Row, 8) = CDec(If(flxPayments(e.Row, 5), 0D))
                    If Not oTaxCodesPayments.TaxNotSetup AndAlso Len(CStr(flxPayments(e.Row, 6))) > 0 Then
                        ' Only a change of tax code is saved as the new default; amount edits are
                        ' not.
                        If e.Col = 6 Then
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            SaveDefaultPayments(CStr(flxPayments(e.Row, 6)))
                        End If
                        ReCalcuateTaxObject(PL_ReceiptPaymentType.prPayment, e.Row, 6, 5, 9, 7)
                    End If
            End Select
        Catch ex As Exception
            ' Any failure clears the whole line. Only errors outside an account lookup are shown
            ' to the user.
            flxPayments.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            If e.Col = 1 AndAlso Len(strEntered) > 0 Then
                Beep()
                strAutoSearch = strEntered
                flxPayments_CellButtonClick(Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 1))
            Else
                ErrorDialog.Show(ex, Me, False)
            End If
        Finally
            ' Totals and the trailing blank line are refreshed whether the edit succeeded or
            ' failed.
            If cn.State <> ConnectionState.Closed Then cn.Close()
            CalcTotal()
            ValidateGridAddNewIfNeededPayments()
        End Try
    End Sub

    ''' <summary>The receipts' account and tax code pickers, as flxPayments_CellButtonClick opens them.</summary>
    Private Sub flxReceipts_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxReceipts.CellButtonClick
        Dim dlgOpened As System.Windows.Forms.Form = Nothing
        Try
            If e.Col = 1 Then
                ' Bank accounts are excluded from the picker. strAutoSearch is passed once and
                ' then cleared, so later clicks open the picker without a search.
                Dim frm As New frmAccountPicker(If(blnAllowLinkedJE, frmAccountPicker.AcctToFind.AllAcctsNoBank, frmAccountPicker.AcctToFind.AllGLEntryNoBank), dtpDate.Value < mSysVariables.dteCurrentYearBegan, True, cboCurrencyCodes.Text, strAutoSearch, GLRPJDeptRequired, Date.MinValue, False, "", Nothing, False)
                strAutoSearch = ""
                dlgOpened = frm
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The line is cleared before the new account goes in, so the old amounts and
                    ' tax do not carry over.
                    flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                    flxReceipts(e.Row, 1) = frm.strPickedAcctDeptString
                    blnAcctDialogUsed = True
                    ' The picked account then goes through the same lookup and defaults as a typed
                    ' one.
                    flxReceipts_AfterEdit(Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col))
                End If
            ElseIf e.Col = 6 AndAlso Not oTaxCodesReceipts.TaxNotSetup Then
                Dim objInputTax As New frmTaxCodePicker
                dlgOpened = objInputTax
                For intCT As Integer = 0 To oTaxCodesReceipts.Count - 1
                    objInputTax.lvwTaxCode.Items.Add(oTaxCodesReceipts.Code(intCT).Code).SubItems.Add(oTaxCodesReceipts.Code(intCT).Description)
                Next
                If objInputTax.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The code the user picked goes into column 6. Running AfterEdit for column 6
                    ' then saves it as the default and works out the tax.
                    flxReceipts(e.Row, 6) = objInputTax.lvwTaxCode.SelectedItems(0).Text
                    flxReceipts_AfterEdit(Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, 6))
                End If
            End If
        Catch ex As Exception
            flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxReceipts.Select(e.Row, 1, True)
        Finally
            ' The dialog is disposed on every path, because a form shown with ShowDialog is not
            ' disposed when it closes.
            If dlgOpened IsNot Nothing Then dlgOpened.Dispose()
            CalcTotal()
            ValidateGridAddNewIfNeededReceipts()
        End Try
    End Sub

    Private Function AllowProfitCenterAlloc(ByVal DocumentNumber As String) As Boolean
        ' Centre allocations on accounts that no longer allow centres: as the bank manager asks
        ' before adjusting a batch it recorded (ucBankManager's AllowProfitCenterAlloc).
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The query lists the accounts in this journal's centre allocations that no longer
            ' allow centres (bitAllowCenters = 0), excluding accounts of type 3. The journal comes
            ' from lngJournalID.
            Dim com As New SqlCommand("SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEnt as c INNER JOIN tblJournalEnt as a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum " &
                                      "INNER JOIN tblAccounts as b ON a.intGLNumber = b.intGLNumber WHERE (c.lngJourID = @SQJournal) AND (a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE bitAllowCenters = 0 AND intAccType <> 3))", cn)
            com.Parameters.AddWithValue("@SQJournal", lngJournalID)
            Dim strErrorMsg As String = ""
            Using dr As SqlDataReader = com.ExecuteReader()
                Do While dr.Read
                    strErrorMsg &= CStr(dr(0)) & " - " & CStr(dr(1)) & vbNewLine
                Loop
            End Using
            ' When no account is affected, the function returns True without asking.
            If strErrorMsg.Length = 0 Then Return True
            If MessageBox.Show("Profit Center Allocations have been Deactivated for the following Accounts. If you proceed, all Profit Center Allocations will be removed from the Transaction, and need to be reassigned." & vbNewLine & vbNewLine & strErrorMsg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Return False
            ' On Yes, every centre allocation of the journal is deleted, not just those on the
            ' listed accounts.
            Dim comDelete As New SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn)
            comDelete.Parameters.AddWithValue("@SQJournal", lngJournalID)
            comDelete.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    Private Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        FileRecord()
    End Sub

    ''' <summary>
    ''' Records the batch as one journal through clGLEntry.uCommit: each receipt credits its account
    ''' (amount before tax) and the tax account, each payment debits them, and the bank takes the
    ''' totals including tax, line by line ("Update Bank in Detail") or once ("in Summary"). The
    ''' batch is kept in tblJournalEntryDocCB / tblJournalEntryDocCBDT under the next journal entry
    ''' number. An adjustment reverses the batch's earlier journal and keeps its number.
    ''' </summary>
    Private Sub FileRecord()
        ' Totals are recomputed so the checks below see the grids as they are now.
        CalcTotal()
        Try
            If Len(txtAcct1.Text) = 0 Then Throw New InvalidUserOperationException("Please Select the Bank Account.")
            If nudDebits.Value = 0 AndAlso nudCredits.Value = 0 Then Throw New InvalidUserOperationException("Please Enter the Receipts and Payments.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        Dim strBank As String = mSysFunctions.GetAccountNumber(txtAcct1.Text)
        Dim intBankDept As Integer = mSysFunctions.GetDepartmentNumber(txtAcct1.Text)
        ' Index 1 means "in Summary". Any other index, including -1, posts the bank line by line.
        Dim blnDetail As Boolean = cboUpdateBank.SelectedIndex <> 1
        ' An adjustment keeps the number on screen; a new batch replaces it below.
        Dim strDocNumber As String = txtDocNumber.Text
        Dim tr As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every write below shares this transaction. A failure rolls back the reversal, the
            ' number update and the new journal together.
            tr = cn.BeginTransaction
            If blnAdjustingEntry Then
                Dim clReverse As New clGLEntry(tr, dteAdjJournalDate, PL_HomeCurrencyCode, 1, False)
                clReverse.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                clReverse.EntryType = clGLEntry.JournalEntryType.aecjet_ReceiptPaymentJournal
                clReverse.CustVendGenInvID = "0"
                clReverse.Comment = "Reversal of " & strDocNumber
                clReverse.Source = strDocNumber
                clReverse.LoadReversalEntryIntoObject(lngAdjJournalID, True, True, dteAdjJournalDate)
                clReverse.uCommit(True, False, False, 0)
                ' The old batch rows are removed so re-inserting under the same number does not
                ' duplicate them.
                For Each strTable As String In {"tblJournalEntryDocCB", "tblJournalEntryDocCBDT"}
                    Dim cmdDel As New SqlCommand("DELETE FROM " & strTable & " WHERE strJEDocID = @SQDocID", cn, tr)
                    cmdDel.Parameters.AddWithValue("@SQDocID", strDocNumber)
                    cmdDel.ExecuteNonQuery()
                Next
            Else
                ' The number is read again inside the transaction. The value ClearForm showed may
                ' already have been used.
                lngNextJENumber = CLng(New SqlCommand("SELECT ISNULL(MAX(lngJENumber), 0) + 1 FROM tblLastIDs", cn, tr).ExecuteScalar())
                strDocNumber = GetNextDocNumber()
                ' A number already used by a journal entry document or a cash book batch is
                ' skipped. For example, if JE-000000042 exists in either table, JE-000000043 is
                ' tried next, and so on.
                Dim cmdUsed As New SqlCommand("SELECT (SELECT COUNT(*) FROM tblJournalEntryDoc WHERE strJEDocID = @SQDocID) + (SELECT COUNT(*) FROM tblJournalEntryDocCB WHERE strJEDocID = @SQDocID)", cn, tr)
                cmdUsed.Parameters.AddWithValue("@SQDocID", strDocNumber)
                While CInt(cmdUsed.ExecuteScalar()) > 0
                    strDocNumber = GetNextDocNumber(1)
                    cmdUsed.Parameters("@SQDocID").Value = strDocNumber
                End While
                ' The number used is stored. If tblLastIDs has no row yet, one is inserted
                ' instead.
                Dim cmdLastID As New SqlCommand("UPDATE tblLastIDs SET lngJENumber = @SQNumber", cn, tr)
                cmdLastID.Parameters.AddWithValue("@SQNumber", lngNextJENumber)
                If cmdLastID.ExecuteNonQuery() = 0 Then
                    cmdLastID.CommandText = "INSERT INTO tblLastIDs (lngJENumber) VALUES (@SQNumber)"
                    cmdLastID.ExecuteNonQuery()
                End If
            End If

            Dim clEntry As New clGLEntry(tr, dtpDate.Value, PL_HomeCurrencyCode, 1, False)
            clEntry.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
            clEntry.EntryType = clGLEntry.JournalEntryType.aecjet_ReceiptPaymentJournal
            clEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
            clEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.General
            clEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            clEntry.CustVendGenInvID = "0"
            clEntry.Comment = txtComment.Text
            clEntry.Source = strDocNumber
            Dim cmdLine As New SqlCommand("INSERT INTO tblJournalEntryDocCBDT (intGLNumber, strDesc, decLineTotExc, strJEDocID, intType, intLineNo, decLineTotInc, decLineTaxAmt, strLineComment, strTaxCode, intDept, strLineReference) " &
                                          "VALUES (@SQGLNumber, @SQDesc, @SQExc, @SQDocID, @SQType, @SQLineNo, @SQInc, @SQTax, @SQComment, @SQTaxCode, @SQDept, @SQReference)", cn, tr)
            For Each flx As C1.Win.C1FlexGrid.C1FlexGrid In {flxReceipts, flxPayments}
                ' Receipts credit their accounts and debit the bank; payments the other way round.
                Dim blnReceipt As Boolean = flx Is flxReceipts
                Dim decBankTotal As Decimal = 0
                For intRow As Integer = 1 To flx.Rows.Count - 1
                    ' Lines with no account or a zero total are skipped, including the trailing
                    ' blank line.
                    If Len(CStr(flx(intRow, 1))) = 0 OrElse CDec(If(flx(intRow, 8), 0D)) = 0 Then Continue For
                    Dim strAccount As String = CStr(flx(intRow, 1))
                    Dim strComment As String = CStr(If(flx(intRow, 4), ""))
                    clEntry.AddEntry(mSysFunctions.GetAccountNumber(strAccount), CDec(flx(intRow, 5)), blnReceipt, strComment, mSysFunctions.GetDepartmentNumber(strAccount))
                    Dim oTaxLine As clTaxLine = TryCast(flx(intRow, 9), clTaxLine)
                    ' Tax is posted to each tax's linked account only when the line's tax is
                    ' non-zero, and detail lines with a zero amount are left out.
                    If oTaxLine IsNot Nothing AndAlso CDec(flx(intRow, 7)) <> 0 Then
                        For i As Integer = 0 To oTaxLine.Count - 1
                            If oTaxLine.DetailLine(i).ReturnTaxAmount <> 0 Then clEntry.AddEntry(oTaxLine.DetailLine(i).LinkedAccount, oTaxLine.DetailLine(i).ReturnTaxAmount, blnReceipt, strComment, 0)
                        Next
                    End If
                    ' In detail mode, each line gets its own bank entry for its total including
                    ' tax. For example, receipts of 100 + 15 tax and 50 with no tax give bank
                    ' debits of 115 and 50. In summary mode they give one 165 debit, which
                    ' balances the 100, 15 and 50 credits.
                    If blnDetail Then clEntry.AddEntry(strBank, CDec(flx(intRow, 8)), Not blnReceipt, strComment, intBankDept)
                    decBankTotal += CDec(flx(intRow, 8))
                    ' One command is reused for every line, with its parameters rebuilt each time.
                    cmdLine.Parameters.Clear()
                    cmdLine.Parameters.AddWithValue("@SQGLNumber", mSysFunctions.GetAccountNumber(strAccount))
                    cmdLine.Parameters.AddWithValue("@SQDesc", CStr(flx(intRow, 2)))
                    cmdLine.Parameters.AddWithValue("@SQExc", CDec(flx(intRow, 5)))
                    cmdLine.Parameters.AddWithValue("@SQDocID", strDocNumber)
                    cmdLine.Parameters.AddWithValue("@SQType", If(blnReceipt, PL_ReceiptPaymentType.prReceipt, PL_ReceiptPaymentType.prPayment))
                    ' The line number is the grid row. Skipped rows leave gaps, but FillLines'
                    ' ORDER BY intType, intLineNo still restores the order.
                    cmdLine.Parameters.AddWithValue("@SQLineNo", intRow)
                    cmdLine.Parameters.AddWithValue("@SQInc", CDec(flx(intRow, 8)))
                    cmdLine.Parameters.AddWithValue("@SQTax", CDec(If(flx(intRow, 7), 0D)))
                    cmdLine.Parameters.AddWithValue("@SQComment", strComment)
                    cmdLine.Parameters.AddWithValue("@SQTaxCode", CStr(If(flx(intRow, 6), "")))
                    ' Department 0 is stored as NULL, and LoadDocument reads it back as 0 through
                    ' ISNULL.
                    cmdLine.Parameters.AddWithValue("@SQDept", If(mSysFunctions.GetDepartmentNumber(strAccount) = 0, DBNull.Value, CObj(mSysFunctions.GetDepartmentNumber(strAccount))))
                    cmdLine.Parameters.AddWithValue("@SQReference", CStr(If(flx(intRow, 3), "")))
                    cmdLine.ExecuteNonQuery()
                Next
                ' Receipts and payments each get their own summary bank line, dated with the batch
                ' comment.
                If Not blnDetail AndAlso decBankTotal <> 0 Then clEntry.AddEntry(strBank, decBankTotal, Not blnReceipt, txtComment.Text, intBankDept)
            Next
            ' The journal is committed before the batch header is written, so that
            ' RETURNTransJournalNumber is available for lngJourID.
            clEntry.uCommit(True, False, False, 0)

            Dim cmdDoc As New SqlCommand("INSERT INTO tblJournalEntryDocCB (strJEDocID, dteJournalDate, strComment, lngJourID, intGLNumber, decExchange, strCurrency, dteSystemDate, strUserName, intUpdateBank) " &
                                         "VALUES (@SQDocID, @SQDate, @SQComment, @SQJourID, @SQGLNumber, 1, @SQCurrency, GETDATE(), @SQUser, @SQUpdateBank)", cn, tr)
            cmdDoc.Parameters.AddWithValue("@SQDocID", strDocNumber)
            cmdDoc.Parameters.AddWithValue("@SQDate", dtpDate.Value.Date)
            cmdDoc.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmdDoc.Parameters.AddWithValue("@SQJourID", clEntry.RETURNTransJournalNumber)
            cmdDoc.Parameters.AddWithValue("@SQGLNumber", strBank)
            cmdDoc.Parameters.AddWithValue("@SQCurrency", PL_HomeCurrencyCode)
            cmdDoc.Parameters.AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
            ' The combo's index is stored and set back on the combo by LoadDocument and
            ' btnRecall_Click.
            cmdDoc.Parameters.AddWithValue("@SQUpdateBank", cboUpdateBank.SelectedIndex)
            cmdDoc.ExecuteNonQuery()

            tr.Commit()
            ' The form takes the new number and journal only after the commit succeeds.
            txtDocNumber.Text = strDocNumber
            lngJournalID = clEntry.RETURNTransJournalNumber
            ' The journal just written becomes the one a later adjustment reverses.
            lngAdjJournalID = lngJournalID
            dteAdjJournalDate = dtpDate.Value.Date
        Catch ex As Exception
            Try
                ' A failure during rollback is ignored so the original error is the one shown.
                If tr IsNot Nothing Then tr.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            ' Leaving here skips LockDownAfterRecord, so the grids stay editable for another try.
            Exit Sub
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try

        LockDownAfterRecord()
    End Sub

    ''' <summary>
    ''' Opens a recorded batch (the ledger reports' and the report viewer's drill-down) from
    ''' tblJournalEntryDocCB / tblJournalEntryDocCBDT, as FileRecord wrote it, locked.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocumentNumber As String)
        ' An empty document number does nothing.
        If Len(DocumentNumber) = 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT D.dteJournalDate, D.strComment, D.lngJourID, D.intGLNumber, A.strDesc, ISNULL(D.intUpdateBank, 0) FROM tblJournalEntryDocCB D LEFT JOIN tblAccounts A ON A.intGLNumber = D.intGLNumber WHERE D.strJEDocID = @SQDocID", cn)
            cmd.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                If Not rdr.Read() Then Throw New InvalidUserOperationException("Document " & DocumentNumber & " not found.")
                ' The date limits are widened so a batch dated outside the current allowed range
                ' can still be shown. ClearForm narrows them again.
                dtpDate.MinDate = PL_MinDate
                dtpDate.MaxDate = PL_MaxDate
                dtpDate.Value = CDate(rdr(0))
                txtComment.Text = CStr(If(IsDBNull(rdr(1)), "", rdr(1)))
                lngJournalID = CLng(rdr(2))
                txtAcct1.Text = CStr(rdr(3))
                txtDesc1.Text = CStr(If(IsDBNull(rdr(4)), "", rdr(4)))
                cboUpdateBank.SelectedIndex = CInt(rdr(5))
            End Using
            txtDocNumber.Text = DocumentNumber
            ' The columns are selected in the order FillLines expects.
            Dim cmdDT As New SqlCommand("SELECT intType, intGLNumber, ISNULL(intDept, 0), strDesc, strLineReference, strLineComment, decLineTotExc, strTaxCode, decLineTaxAmt, decLineTotInc FROM tblJournalEntryDocCBDT WHERE strJEDocID = @SQDocID ORDER BY intType, intLineNo", cn)
            cmdDT.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            FillLines(cmdDT)
            ' The loaded batch's journal and date are kept for a later adjustment.
            lngAdjJournalID = lngJournalID
            dteAdjJournalDate = dtpDate.Value.Date
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        CalcTotal()
        ' A loaded batch is shown locked, just as after recording.
        LockDownAfterRecord()
    End Sub

    ''' <summary>
    ''' Fills the receipts and payments grids from intType, intGLNumber, intDept, strDesc, reference,
    ''' comment, amount, tax code, tax and total, rebuilding each line's tax object.
    ''' </summary>
    Private Sub FillLines(ByVal cmdDT As SqlCommand)
        ' Existing lines are dropped and only the heading rows remain. No blank line is added
        ' here; callers that want one add it themselves.
        flxReceipts.Rows.Count = 1
        flxPayments.Rows.Count = 1
        Using rdr As SqlDataReader = cmdDT.ExecuteReader()
            Do While rdr.Read()
                ' A line with intType equal to prReceipt goes to receipts; any other value goes to
                ' payments.
                Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = If(CInt(rdr(0)) = PL_ReceiptPaymentType.prReceipt, flxReceipts, flxPayments)
                Dim r As C1.Win.C1FlexGrid.Row = flx.Rows.Add()
                r(1) = mSysFunctions.GetAccountNumberForDisplay(CStr(rdr(1)), CInt(rdr(2)))
                For i As Integer = 2 To 8
                    ' Reader columns 3 to 9 fill grid columns 2 to 8. For example, rdr(3) strDesc
                    ' goes to column 2 and rdr(9) decLineTotInc to column 8. NULLs become Nothing.
                    r(i) = If(IsDBNull(rdr(i + 1)), Nothing, rdr(i + 1))
                Next
                Dim oCodes As clTaxCodes = If(flx Is flxReceipts, oTaxCodesReceipts, oTaxCodesPayments)
                ' A tax object is rebuilt only when tax is set up and the line has a code. It
                ' starts from the amount before tax in column 5.
                If Not oCodes.TaxNotSetup AndAlso Len(CStr(r(6))) > 0 Then
                    Dim oTaxLine As New clTaxLine(oCodes, If(flx Is flxReceipts, oCustomerExemptions, oVendorExemptions), Nothing)
                    oTaxLine.InputTaxCode = CStr(r(6))
                    oTaxLine.InputLineAmount = CDec(r(5))
                    r(9) = oTaxLine
                End If
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' A recurring batch saved by btnSave_Click (tblJournalEntryDocCBRE / CBREDT) recalled as a new
    ''' batch, ready to be recorded under the next number.
    ''' </summary>
    Private Sub btnRecall_Click(sender As Object, e As EventArgs) Handles btnRecall.Click, mnuFileRecall.Click
        Dim oRE As New frmJournalEntryREPicker(False)
        oRE.blnReceiptPaymentJournal = True
        ' Cancelling or picking no name leaves the form untouched.
        If oRE.ShowDialog(Me) <> Windows.Forms.DialogResult.OK OrElse Len(oRE.strPickedREName) = 0 Then Exit Sub
        ' The form is cleared first, so the recalled batch gets the next number and records as a
        ' new batch.
        ClearForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT intGLNumber, strDesc, strComment, ISNULL(intUpdateBank, 0) FROM tblJournalEntryDocCBRE WHERE strREName = @SQstrREName", cn)
            cmd.Parameters.AddWithValue("@SQstrREName", oRE.strPickedREName)
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                ' An unknown name leaves the cleared form, and the Finally still closes cn.
                If Not rdr.Read() Then Exit Sub
                txtAcct1.Text = CStr(rdr(0))
                txtDesc1.Text = CStr(If(IsDBNull(rdr(1)), "", rdr(1)))
                txtComment.Text = CStr(If(IsDBNull(rdr(2)), "", rdr(2)))
                ' A negative stored index is raised to 0.
                cboUpdateBank.SelectedIndex = Math.Max(0, CInt(rdr(3)))
            End Using
            Dim cmdDT As New SqlCommand("SELECT intType, intGLNumber, ISNULL(intDept, 0), strDesc, strLineReference, strLineComment, decLineTotExc, strTaxCode, decLineTaxAmt, decLineTotInc FROM tblJournalEntryDocCBREDT WHERE strREName = @SQstrREName", cn)
            cmdDT.Parameters.AddWithValue("@SQstrREName", oRE.strPickedREName)
            FillLines(cmdDT)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' FillLines adds no blank line, so one is added here before totalling.
        ValidateGridAddNewIfNeededReceipts()
        ValidateGridAddNewIfNeededPayments()
        CalcTotal()
    End Sub

    Private Sub btnRecord_EnabledChanged(sender As Object, e As EventArgs) Handles btnRecord.EnabledChanged
        ' The menu item follows the button's enabled state.
        mnuFileRecord.Enabled = btnRecord.Enabled
    End Sub

    Private Sub btnAdjust_EnabledChanged(sender As Object, e As EventArgs) Handles btnAdjust.EnabledChanged
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

    ''' <summary>The batch before (or after) the one on screen, by number, as the deposit slips step through theirs.</summary>
    Private Sub mnuNavPreviousNumber_Click(sender As Object, e As EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click, mnuNavNextNumber.Click, btnNext.Click
        ' The button or menu item that was clicked decides the direction.
        Dim blnNext As Boolean = sender Is btnNext OrElse sender Is mnuNavNextNumber
        Dim strDocNumber As Object
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Numbers are compared as text. Zero padding keeps equal-length numbers in numeric
            ' order, so "JE-000000100" follows "JE-000000099". Numbers with different user
            ' prefixes sort by prefix.
            Dim cmdSQL As New SqlCommand(If(blnNext, "SELECT MIN(strJEDocID) FROM tblJournalEntryDocCB WHERE strJEDocID > @SQDocNumber", "SELECT MAX(strJEDocID) FROM tblJournalEntryDocCB WHERE strJEDocID < @SQDocNumber"), cn)
            cmdSQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' With no match, MIN or MAX returns NULL, which arrives as DBNull.
            strDocNumber = cmdSQL.ExecuteScalar()
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        If strDocNumber Is Nothing OrElse IsDBNull(strDocNumber) Then
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            LoadDocument(CStr(strDocNumber))
        End If
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteRowToolStripMenuItem.Click
        ' Tab 0 holds payments, as InsertRowAboveToolStripMenuItem_Click reads it.
        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = If(TabControl1.SelectedIndex = 0, flxPayments, flxReceipts)
        ' The heading row and locked grids cannot be changed.
        If Not flx.AllowEditing OrElse flx.Row < 1 Then Exit Sub
        blnDTLinesChanged = True
        flx.Rows.Remove(flx.Row)
        ' If the deleted row was the blank line, a new one is added.
        ValidateGridAddNewIfNeeded(flx)
        CalcTotal()
    End Sub

    Private Sub flxReceipts_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxReceipts.AfterDeleteRow
        ValidateGridAddNewIfNeededReceipts()
        CalcTotal()
    End Sub

    Private Sub flxReceipts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxReceipts.KeyDown
        ' Enter in the account column opens the account picker, as in the payments grid.
        If flxReceipts.Selection.c1 = 1 AndAlso Not flxReceipts.Selection.ContainsRow(0) AndAlso e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Enter is suppressed so it does not also move the grid to the next row.
            e.SuppressKeyPress = True
            flxReceipts.FinishEditing(True)
            ' The picker opens for the selected row, using the same path as the account cell's
            ' button.
            flxReceipts_CellButtonClick(Nothing, New C1.Win.C1FlexGrid.RowColEventArgs(flxReceipts.Selection.r1, 1))
        End If
    End Sub

    ''' <summary>As flxReceipts_BeforeEdit: nothing past the description before an account, and tax only with tax set up.</summary>
    Private Sub flxPayments_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPayments.BeforeEdit
        ' The heading row is never checked.
        If e.Row = 0 Then Exit Sub
        If e.Col > 2 AndAlso (Len(CStr(flxPayments(e.Row, 1))) = 0 OrElse Len(CStr(flxPayments(e.Row, 2))) = 0) Then e.Cancel = True
        If e.Col = 6 AndAlso oTaxCodesPayments.TaxNotSetup Then e.Cancel = True
        ' A tax amount can be typed only once the line has a tax code.
        If e.Col = 7 AndAlso (oTaxCodesPayments.TaxNotSetup OrElse Len(CStr(flxPayments(e.Row, 6))) = 0) Then e.Cancel = True
    End Sub

End Class
End Namespace
