' Totals, allocation, numbering and recording for the receipt form. dtReceiptsData holds one row
' per document, and flxReceipts shows it with rows matched by the GUID in column 22. Allocations
' are written to both by SetAllocation, from MatchAmounts or cmdAuto_Click, and CalcIT then
' recomputes the amount boxes with blnLoading raised. btnRecord_Click guards against a second
' recording and calls FileRecord. FileRecord checks the allocation, posts the journal and the
' payment rows in one transaction on the shared connection cn, then locks the form and refreshes
' the other forms. lngNextRCNumber and paymentPlan are form state shared with GetNextDocNumber and
' HPGetAmountDue.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

#Region "Totals"

    ''' <summary>
    ''' Totals the allocation: what the documents take (Receipt Amount, column 12) and the discount
    ''' taken (column 11); the tax the customer withheld, at the code's rate on the receipts'
    ''' amounts excluding tax (column 21), unless it was entered by hand; the receipt's total
    ''' (allocated plus deposit, less the tax withheld) and what is still unallocated of the amount
    ''' received. A loaded receipt is totalled from the grid as loaded.
    ''' </summary>
    Private Sub CalcIT(ByVal blnLoaded As Boolean)
        Dim decReceipt As Decimal = 0D
        Dim decDisc As Decimal = 0D
        Dim decExcl As Decimal = 0D

        ' A loaded receipt is summed from the grid. Otherwise the data table is used, but only
        ' once it has a column 21, so a table not yet built leaves every total at zero.
        If blnLoaded Then
            For intRow As Integer = 1 To flxReceipts.Rows.Count - 1
                decReceipt += ValueOf(flxReceipts(intRow, 12))
                decDisc += ValueOf(flxReceipts(intRow, 11))
                decExcl += ValueOf(flxReceipts(intRow, 21))
            Next
        ElseIf dtReceiptsData.Columns.Count > 21 Then
            For Each row As DataRow In dtReceiptsData.Rows
                decReceipt += ValueOf(row(12))
                decDisc += ValueOf(row(11))
                decExcl += ValueOf(row(21))
            Next
        End If

        ' blnLoading is raised while the boxes are set so that nudReceiptAmt_ValueChanged and
        ' nudDeposit_ValueChanged exit instead of calling CalcIT again. It is restored, not
        ' cleared, so a call made during loading leaves it set.
        Dim blnWasLoading As Boolean = blnLoading
        blnLoading = True
        Try
            nudReceipt.Value = decReceipt
            nudDiscMatched.Value = decDisc
            ' The tax withheld is recomputed only for live edits and only if the user has not
            ' typed it: amounts excluding tax of 1,000.00 at 15% give 150.00.
            If Not blnLoaded AndAlso Not blnWTChanged Then
                nudWithholdTaxAmt.Value = Math.Round(decExcl * nudWithholdTax.Value / 100, 2)
            End If
            ' For example, allocated 850 plus deposit 0 less 150 withheld gives a total of 700.
            nudTotal.Value = decReceipt + nudDeposit.Value - nudWithholdTaxAmt.Value
            ' With 700 received and 150 withheld, against 850 allocated and no deposit, this is 0.
            ' A positive value is still to allocate and a negative one is over-allocated.
            nudReceiptUnmatched.Value = nudReceiptAmt.Value + nudWithholdTaxAmt.Value - (decReceipt + nudDeposit.Value)
        Finally
            blnLoading = blnWasLoading
        End Try
    End Sub

    ''' <summary>
    ''' Null, DBNull and text that does not parse all count as 0. Parsing goes through ToString with
    ''' the current culture.
    ''' </summary>
    Private Shared Function ValueOf(ByVal Value As Object) As Decimal
        If Value Is Nothing OrElse IsDBNull(Value) Then Return 0D
        Dim decValue As Decimal
        If Decimal.TryParse(Value.ToString(), decValue) Then Return decValue
        Return 0D
    End Function

    ''' <summary>
    ''' Allocates what was received (the amount plus the tax withheld, less the deposit) to the
    ''' documents in the order listed, each up to what it still owes after the discount taken.
    ''' </summary>
    Private Sub MatchAmounts()
        ' Allocation needs the GUID column (22) that SetAllocation matches grid rows on.
        If dtReceiptsData.Columns.Count <= 22 Then Exit Sub
        ' The pool is the amount received plus the tax withheld less the deposit: 700 + 150 - 0 =
        ' 850.
        Dim decLeft As Decimal = nudReceiptAmt.Value + nudWithholdTaxAmt.Value - nudDeposit.Value
        For Each row As DataRow In dtReceiptsData.Rows
            Dim decOwing As Decimal = ValueOf(row(8)) - ValueOf(row(11))
            Dim decTake As Decimal = 0D
            ' Documents are filled in table order up to what each owes after its discount. With
            ' 850 and two documents owing 500 and 600, they take 500 and 350. Documents owing
            ' nothing or less get 0, as do all once the pool is used up.
            If decOwing > 0 AndAlso decLeft > 0 Then decTake = Math.Min(decOwing, decLeft)
            decLeft -= decTake
            ' Every row is written, zeros included, so earlier manual allocations are replaced.
            SetAllocation(row, decTake)
        Next
        CalcIT(False)
    End Sub

    ''' <summary>Sets a document's Receipt Amount in the data and in the grid row showing it.</summary>
    Private Sub SetAllocation(ByVal row As DataRow, ByVal decAmount As Decimal)
        row(12) = decAmount
        Try
            ' Column 21 scales the amount by column 7 over column 8: with 100 and 115, an
            ' allocation of 57.50 gives 57.50 / 1.15 = 50. A zero in column 7, or in column 8
            ' (which makes the divisor 0), throws on decimal division, and the value becomes 0.
            row(21) = decAmount / (1 + ((ValueOf(row(8)) - ValueOf(row(7))) / ValueOf(row(7))))
        Catch
            row(21) = 0D
        End Try
        For intRow As Integer = 1 To flxReceipts.Rows.Count - 1
            ' The grid row is found by comparing GUID text; each matching row is updated.
            If Convert.ToString(flxReceipts(intRow, 22)) = Convert.ToString(row(22)) Then
                flxReceipts(intRow, 12) = row(12)
                flxReceipts(intRow, 21) = row(21)
            End If
        Next
    End Sub

    Private Sub cmdAutoAll_Click(sender As Object, e As EventArgs) Handles cmdAutoAll.Click
        If Not blnPosted Then MatchAmounts()
    End Sub

    ''' <summary>Allocates what is still unallocated to the selected document, up to what it owes.</summary>
    Private Sub cmdAuto_Click(sender As Object, e As EventArgs) Handles cmdAuto.Click
        ' Row below 1 is the header or no selection.
        If blnPosted OrElse flxReceipts.Row < 1 Then Exit Sub
        Dim rows As DataRow() = dtReceiptsData.Select("GUID = '" & Convert.ToString(flxReceipts(flxReceipts.Row, 22)) & "'")
        If rows.Length = 0 Then Exit Sub
        Dim decOwing As Decimal = ValueOf(rows(0)(8)) - ValueOf(rows(0)(11))
        ' The document takes its current allocation plus what is unallocated. With 100 allocated,
        ' 50 unallocated and 120 owed, it gets min(120, 150) = 120. A negative remainder can lower
        ' it, but not below 0. When nothing positive is owed, the sum is used unclamped.
        Dim decTake As Decimal = ValueOf(rows(0)(12)) + nudReceiptUnmatched.Value
        If decOwing > 0 Then decTake = Math.Max(0D, Math.Min(decOwing, decTake))
        SetAllocation(rows(0), decTake)
        CalcIT(False)
    End Sub

    Private Sub nudReceiptAmt_ValueChanged(sender As Object, e As EventArgs) Handles nudReceiptAmt.ValueChanged
        If blnLoading Then Exit Sub
        Try
            ' This grosses the amount up for the withholding rate: 850 at 15% gives 850 / 0.85 =
            ' 1,000. A 100% rate divides by zero, and the value becomes 0.
            decReceiptAmtWHT = nudReceiptAmt.Value / (1 - (nudWithholdTax.Value / 100))
        Catch
            decReceiptAmtWHT = 0D
        End Try
        ' In one currency the bank takes what the customer paid (as RefreshForm sets it).
        If Not blnIsBackAmountChanging AndAlso String.Compare(strCustCurrencyCode, strBankCurrencyCode) = 0 Then
            ' blnIsBackAmountChanging must be clear for this write. blnIsReceiptAmountChanging is
            ' raised around the write to nudBankAmount and is lowered in Finally even if the write
            ' throws.
            blnIsReceiptAmountChanging = True
            Try
                nudBankAmount.Value = nudReceiptAmt.Value
            Finally
                blnIsReceiptAmountChanging = False
            End Try
        End If
        CalcIT(False)
    End Sub

    Private Sub nudDeposit_ValueChanged(sender As Object, e As EventArgs) Handles nudDeposit.ValueChanged
        If Not blnLoading Then CalcIT(False)
    End Sub

#End Region

#Region "Numbers"

    ''' <summary>
    ''' The receipt number: "RC-", the user's receipt prefix and the next receipt number padded to
    ''' nine digits, e.g. "RC-000000012". An increment moves the number on.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String

        ' The increment changes the field itself, so the advance carries into later calls.
        lngNextRCNumber += AddIncrement

        Dim Ret As String = ""
        ' Zeros pad the number to nine digits, so 12 gets seven zeros and becomes 000000012.
        ' Numbers of nine or more digits get no padding.
        For x As Integer = 1 To 9 - Len(CStr(lngNextRCNumber))
            Ret += "0"
        Next
        If mSystemVariables.PL_oCurrentUser IsNot Nothing AndAlso Len(mSystemVariables.PL_oCurrentUser.RCNumber) > 0 Then
            ' The user's prefix goes before the zeros: a prefix A gives RC-A-000000012.
            Ret = mSystemVariables.PL_oCurrentUser.RCNumber & "-" & Ret
        End If

        Return "RC-" & Ret & lngNextRCNumber

    End Function

    ''' <summary>
    ''' What a hire-purchase customer owes by the receipt date on the payment plan last loaded
    ''' (paymentPlan): the instalments fallen due (the whole contract, the last one at its own
    ''' amount, once the plan has run out), less what was paid on the invoice besides the deposit,
    ''' plus the interest charged on it (the point of sale's receipts work it out the same way).
    ''' Nothing is due before the first instalment.
    ''' </summary>
    Private Function HPGetAmountDue() As Decimal
        If paymentPlan Is Nothing Then Return 0D
        ' Counts the periods, as nAccountingPeriodUP returns them, from the first instalment date
        ' to the receipt date.
        Dim intPeriods As Integer = CInt(nAccountingPeriodUP(paymentPlan.firstInstallmentDate, dtpDocDate.Value))
        If intPeriods < 1 Then Return 0D
        Dim decTotalDue As Decimal
        ' For 12 instalments of 100 with a last one of 80: after 5 periods 500 is due, and after
        ' 14 periods 11 * 100 + 80 = 1,180 is due.
        If intPeriods <= paymentPlan.intInstalmentPeriod Then
            decTotalDue = intPeriods * paymentPlan.decInstalmentAmount
        Else
            decTotalDue = (paymentPlan.intInstalmentPeriod - 1) * paymentPlan.decInstalmentAmount + paymentPlan.decLastInstalmentAmount
        End If
        Dim decPayments As Decimal = 0D
        Dim decArrears As Decimal = 0D
        ' The connection is opened here only if it was not open, and closed only in that case, so
        ' a caller's open connection is left as it was.
        Dim blnOpened As Boolean = cn.State <> ConnectionState.Open
        Try
            If blnOpened Then cn.Open()
            ' Movements tied to a payment are negated so that payments sum positive. Movements
            ' with an interest date are summed as interest charged. Both count only unreversed
            ' movements up to the receipt date.
            Dim cmd As New SqlCommand("SELECT ISNULL(SUM(CASE WHEN D.lngCustPayID IS NOT NULL THEN -D.decAmount ELSE 0 END), 0), ISNULL(SUM(CASE WHEN D.dteIntDate IS NOT NULL THEN D.decAmount ELSE 0 END), 0) " &
                                      "FROM tblCustTransDT D INNER JOIN tblCustTrans T ON T.lngCustTrID = D.lngCustTrID WHERE T.strCustName = @SQCustName AND T.strInvDocID = @SQInvDocID AND D.dteJournalDate <= @SQDate AND D.bitReversed = 0", cn)
            cmd.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)
            cmd.Parameters.AddWithValue("@SQInvDocID", If(paymentPlan.strInvoiceNr, ""))
            cmd.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                If rdr.Read() Then
                    decPayments = CDec(rdr(0))
                    decArrears = CDec(rdr(1))
                End If
            End Using
        Finally
            If blnOpened AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' With 500 due, payments of 350 that include a deposit of 100, and 20 interest, the result
        ' is 500 - 250 + 20 = 270.
        Return decTotalDue - (decPayments - paymentPlan.decDeposit) + decArrears
    End Function

#End Region

#Region "Record"

    Private Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' Printing records first and flags it the same way; one recording at a time.
        If btnRecord.Tag = "Record" OrElse blnPosted Then Exit Sub
        ' The tag is set before the work and cleared in Finally, so a failed recording does not
        ' leave the button blocked.
        btnRecord.Tag = "Record"
        Cursor = Cursors.WaitCursor
        Try
            FileRecord()
        Finally
            Cursor = Cursors.Default
            btnRecord.Tag = ""
        End Try
    End Sub

    ''' <summary>
    ''' Records the receipt in one transaction. It must be for a customer, into an account, and be
    ''' allocated in full: what the documents take plus the deposit is what was received plus the
    ''' tax the customer withheld. The journal debits the bank with the amount received, the sales
    ''' discount account with the discount taken and the withholding tax code's accounts with the
    ''' tax withheld, and credits each customer's receivable with what its documents took and the
    ''' deposits account with the deposit. Then the payment (tblCustPay), its movement on each
    ''' document (tblCustTransDT: the receipt as type 2, the discount as type 3, both negative), the
    ''' deposit as a document of its own (tblCustTrans type 2, its movement type 1), the documents
    ''' settled, the customers' balances and the last receipt number. Refusals and failures are
    ''' shown and nothing is written.
    ''' </summary>
    Private Sub FileRecord()
        If blnPosted Then Exit Sub
        ' Recomputes the tax withheld and the unallocated amount from the current allocation
        ' before they are checked.
        CalcIT(False)

        ' Stays Nothing until the transaction begins and again after the commit, so Catch rolls
        ' back only a transaction still in progress.
        Dim sqrec As SqlTransaction = Nothing
        Try
            If txtCustNumber.Text.Length = 0 Then Throw New InvalidUserOperationException("Please select the " & mSystemVariables.PL_NameCustomer & " the receipt is from.")
            Dim strBank As String = CStr(mSysFunctions.GetAccountNumber(txtAcct1.Text))
            If Len(strBank) = 0 Then Throw New InvalidUserOperationException("Please select the account the receipt is paid into.")

            Dim decAllocated As Decimal = 0D
            Dim decDisc As Decimal = 0D
            If dtReceiptsData.Columns.Count > 22 Then
                For Each row As DataRow In dtReceiptsData.Rows
                    decAllocated += ValueOf(row(12))
                    decDisc += ValueOf(row(11))
                    ' A document that takes money or discount but has a transaction id of 0 has
                    ' nothing to post against, so it is refused before anything is written.
                    If CLng(row(13)) = 0 AndAlso (ValueOf(row(12)) <> 0 OrElse ValueOf(row(11)) <> 0) Then
                        Throw New InvalidUserOperationException("The sales order " & CStr(row(2)) & " has no " & mSystemVariables.PL_NameCustomer & " transaction to receive against yet.")
                    End If
                Next
            End If
            If decAllocated = 0 AndAlso decDisc = 0 AndAlso nudDeposit.Value = 0 Then
                Throw New InvalidUserOperationException("There is nothing to record: allocate the receipt to the documents it pays, or enter it as a deposit.")
            End If
            Dim decReceived As Decimal = nudReceiptAmt.Value + nudWithholdTaxAmt.Value
            ' Together with the next test, the allocation must match exactly: with 850 received
            ' against 800 allocated and no deposit, the message reports 50.00 unallocated.
            If decAllocated + nudDeposit.Value > decReceived Then
                Throw New InvalidUserOperationException(String.Format("The amounts allocated ({0:#,##0.00}) and the deposit ({1:#,##0.00}) are more than the amount received ({2:#,##0.00}).", decAllocated, nudDeposit.Value, decReceived))
            End If
            If decAllocated + nudDeposit.Value < decReceived Then
                Throw New InvalidUserOperationException(String.Format("{0:#,##0.00} of the receipt is not allocated: allocate it to documents or enter it as a deposit.", decReceived - (decAllocated + nudDeposit.Value)))
            End If
            ' The tax withheld is spread over the code's tax lines, so at least one must be
            ' loaded.
            If nudWithholdTaxAmt.Value <> 0 AndAlso (oTaxLine Is Nothing OrElse oTaxLine.Count = 0) Then
                Throw New InvalidUserOperationException("Please select the withholding tax code of the tax withheld.")
            End If

            ' Foreign means multicurrency is on and the currency is set and differs from home,
            ' ignoring case. The bank's currency is judged the same way, on its own.
            Dim blnForeign As Boolean = mSystemVariables.PL_MulticurrencyEnabled AndAlso Len(strCustCurrencyCode) > 0 AndAlso StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            Dim blnBankForeign As Boolean = mSystemVariables.PL_MulticurrencyEnabled AndAlso Len(strBankCurrencyCode) > 0 AndAlso StrComp(strBankCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            ' A home-currency customer, or a rate that is not positive, uses a rate of 1.
            Dim decRate As Decimal = If(blnForeign AndAlso nudCustExchange.Value > 0, nudCustExchange.Value, 1D)
            ' Converts to home currency and rounds to cents with Math.Round's to-even rule: 123.45
            ' at 1.5 is 185.175, which becomes 185.18.
            Dim Home As Func(Of Decimal, Decimal) = Function(decAmount) Math.Round(decAmount * decRate, 2)
            Dim strCurrency As String = If(blnForeign, strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode)

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every write below runs in this transaction, so any failure rolls all of them back.
            sqrec = cn.BeginTransaction()

            Dim cmd As New SqlCommand("SELECT ISNULL(MAX(lngRCNumber), 0) + 1 FROM tblLastIDs", cn, sqrec)
            ' Math.Max keeps the number from going below one the form has already reached.
            lngNextRCNumber = Math.Max(lngNextRCNumber, CLng(cmd.ExecuteScalar()))
            txtSourceDoc.Text = GetNextDocNumber(0)
            cmd = New SqlCommand("SELECT ISNULL(MAX(lngCustPayID), 0) + 1 FROM tblCustPay", cn, sqrec)
            Dim lngPayID As Long = CLng(cmd.ExecuteScalar())
            Dim intDept As Integer = GetCustomerDepartment(txtCustNumber.Text, sqrec)
            Dim strComment As String = txtCustNumber.Text & " - " & txtCustName.Text

            ' Collects the journal lines in the receipt's currency and rate, with the receipt
            ' number as their source.
            Dim GLEntryOB As New clGLEntry(sqrec, dtpDocDate.Value, strCurrency, decRate, False) With {.CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales, .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Receipts, .BankReconType = clGLEntry.BankReconTransModuleTypes.Customer, .CustVendGenInvID = txtCustNumber.Text, .EntryType = clGLEntry.JournalEntryType.aecjet_Receipts, .PayType = clGLEntry.JournalEntryPayType.InvoicePayment, .Comment = If(txtComment.Text.Length > 0, txtComment.Text, strComment), .Source = txtSourceDoc.Text}

            ' Credits: each customer's receivable with what its documents took, then the deposit.
            Dim decCredits As Decimal = 0D
            ' Documents can belong to other customers (column 0), so amounts are grouped to give
            ' one receivable line per customer.
            Dim dicCustomers As New Dictionary(Of String, Decimal)
            For Each row As DataRow In dtReceiptsData.Rows
                Dim decTaken As Decimal = ValueOf(row(12)) + ValueOf(row(11))
                If decTaken = 0 Then Continue For
                Dim strCust As String = CStr(row(0))
                If dicCustomers.ContainsKey(strCust) Then dicCustomers(strCust) += decTaken Else dicCustomers.Add(strCust, decTaken)
            Next
            For Each kv As KeyValuePair(Of String, Decimal) In dicCustomers
                Dim strAR As String = GLEntryOB.GetARAccount(kv.Key, cn, sqrec)
                If Len(strAR) = 0 Then strAR = GLEntryOB.LinkedAccounts.AR
                ' The flag passed after the amount is true for a credit, so a customer whose
                ' documents net negative lands on the debit side. A foreign amount is passed only
                ' for foreign receipts.
                GLEntryOB.AddEntry(strAR, Math.Abs(Home(kv.Value)), kv.Value > 0, strComment, intDept, If(blnForeign, Math.Abs(kv.Value), 0D), txtSourceDoc.Text)
                ' Sums the rounded home amounts actually posted, so the bank line below can
                ' balance them to the cent.
                decCredits += Home(kv.Value)
            Next
            If nudDeposit.Value <> 0 Then
                Dim strDeposits As String = GLEntryOB.GetDepositAccount(txtCustNumber.Text, cn, sqrec)
                If Len(strDeposits) = 0 Then strDeposits = GLEntryOB.LinkedAccounts.Deposits
                GLEntryOB.AddEntry(strDeposits, Math.Abs(Home(nudDeposit.Value)), nudDeposit.Value > 0, strComment, intDept, If(blnForeign, Math.Abs(nudDeposit.Value), 0D), txtSourceDoc.Text)
                decCredits += Home(nudDeposit.Value)
            End If

            ' Debits: the discount, the tax withheld (shared over the code's taxes), and the bank
            ' with the rest, so rounding to cents cannot unbalance the entry.
            Dim decDebits As Decimal = Home(decDisc)
            ' As with the credits, the flag follows the sign, and here a negative discount becomes
            ' a credit.
            GLEntryOB.AddEntry(GLEntryOB.LinkedAccounts.SalesDiscount, Math.Abs(Home(decDisc)), decDisc < 0, strComment, intDept, If(blnForeign, Math.Abs(decDisc), 0D), txtSourceDoc.Text)
            Dim decWHTHome As Decimal = Home(nudWithholdTaxAmt.Value)
            If decWHTHome <> 0 Then
                Dim decTaxes As Decimal = 0D
                For i As Integer = 0 To oTaxLine.Count - 1
                    ' The tax lines' amounts give only the proportions for sharing the tax
                    ' withheld.
                    decTaxes += Math.Abs(oTaxLine.DetailLine(i).ReturnTaxAmount())
                Next
                Dim decLeft As Decimal = decWHTHome
                For i As Integer = 0 To oTaxLine.Count - 1
                    ' All lines but the last get a rounded share, and the last gets the remainder.
                    ' Two taxes in the ratio 2:1 split 100.00 into 66.67 and 33.33. If all the
                    ' taxes are zero, the last line takes the whole amount.
                    Dim decShare As Decimal = decLeft
                    If i < oTaxLine.Count - 1 Then
                        decShare = If(decTaxes = 0, 0D, Math.Round(decWHTHome * Math.Abs(oTaxLine.DetailLine(i).ReturnTaxAmount()) / decTaxes, 2))
                    End If
                    decLeft -= decShare
                    GLEntryOB.AddEntry(oTaxLine.DetailLine(i).LinkedAccount, Math.Abs(decShare), decShare < 0, strComment, intDept, 0D, txtSourceDoc.Text)
                Next
                decDebits += decWHTHome
            End If
            ' The bank takes the difference: credits of 850.00, no discount and 150.00 withheld
            ' leave 700.00 debited. A negative result flips the bank line to a credit.
            Dim decBankHome As Decimal = decCredits - decDebits
            ' A foreign bank line carries nudBankAmount as its foreign amount.
            GLEntryOB.AddEntry(strBank, Math.Abs(decBankHome), decBankHome < 0, strComment, intDept, If(blnBankForeign, Math.Abs(nudBankAmount.Value), 0D), txtSourceDoc.Text, blnBankForeign)
            GLEntryOB.uCommit(True, False, False, 0)
            ' The journal number is read only after the commit and is stored on the payment.
            Dim lngJourID As Long = GLEntryOB.RETURNTransJournalNumber

            Dim sqpay As New SqlCommand("INSERT INTO tblCustPay (lngCustPayID, dteSystemDate, dteJournalDate, strUserName, lngJourID, strCustName, strSource, intBankAcct, decAmount, bitReversed, bitReversal, strComment, intPayBy, decDeposit, intDept, strCurrency, bitIsForeign, decExchange, decAmountF, decDepositF, bitFromInvPaymt, blnForeignBank, decBankExchange, strBankCurrency, decBankAmount, decBankAmountF, strWHTaxCode, decWHPerc, decWHAmt, decWHAmtF, strPaidBy, bitPrinted) " &
                                        "VALUES (@SQPayID, @SQSystemDate, @SQDate, @SQUser, @SQJourID, @SQCust, @SQSource, @SQBank, @SQAmount, 0, 0, @SQComment, 0, @SQDeposit, @SQDept, @SQCurrency, @SQForeign, @SQExchange, @SQAmountF, @SQDepositF, 0, @SQForeignBank, @SQBankExchange, @SQBankCurrency, @SQBankAmount, @SQBankAmountF, @SQWHCode, @SQWHPerc, @SQWHAmt, @SQWHAmtF, @SQPaidBy, 0)", cn, sqrec)
            sqpay.Parameters.AddWithValue("@SQPayID", lngPayID)
            sqpay.Parameters.AddWithValue("@SQSystemDate", Date.Today)
            sqpay.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
            sqpay.Parameters.AddWithValue("@SQUser", If(mSystemVariables.PL_oCurrentUser Is Nothing, "", mSystemVariables.PL_oCurrentUser.UserName))
            sqpay.Parameters.AddWithValue("@SQJourID", lngJourID)
            sqpay.Parameters.AddWithValue("@SQCust", txtCustNumber.Text)
            sqpay.Parameters.AddWithValue("@SQSource", txtSourceDoc.Text)
            sqpay.Parameters.AddWithValue("@SQBank", strBank)
            ' Amounts are stored in home currency, and the F columns hold the customer's currency
            ' when it is foreign.
            sqpay.Parameters.AddWithValue("@SQAmount", Home(nudReceiptAmt.Value))
            sqpay.Parameters.AddWithValue("@SQComment", txtComment.Text)
            sqpay.Parameters.AddWithValue("@SQDeposit", Home(nudDeposit.Value))
            ' Department 0 is stored as NULL.
            sqpay.Parameters.AddWithValue("@SQDept", If(intDept = 0, CObj(DBNull.Value), intDept))
            sqpay.Parameters.AddWithValue("@SQCurrency", strCurrency)
            sqpay.Parameters.AddWithValue("@SQForeign", blnForeign)
            sqpay.Parameters.AddWithValue("@SQExchange", decRate)
            sqpay.Parameters.AddWithValue("@SQAmountF", If(blnForeign, nudReceiptAmt.Value, 0D))
            sqpay.Parameters.AddWithValue("@SQDepositF", If(blnForeign, nudDeposit.Value, 0D))
            sqpay.Parameters.AddWithValue("@SQForeignBank", blnBankForeign)
            sqpay.Parameters.AddWithValue("@SQBankExchange", If(blnBankForeign, nudBankExchange.Value, 1D))
            sqpay.Parameters.AddWithValue("@SQBankCurrency", If(blnBankForeign, strBankCurrencyCode, mSystemVariables.PL_HomeCurrencyCode))
            ' The bank's home amount is the balancing figure from the journal, not a value read
            ' from the form.
            sqpay.Parameters.AddWithValue("@SQBankAmount", decBankHome)
            sqpay.Parameters.AddWithValue("@SQBankAmountF", If(blnBankForeign, nudBankAmount.Value, 0D))
            ' The stored code is the hidden combo's item at the visible combo's index; with no
            ' selection it is NULL.
            sqpay.Parameters.AddWithValue("@SQWHCode", If(cboWTTaxCode.SelectedIndex >= 0, CObj(cboWTTaxCodeHidden.Items(cboWTTaxCode.SelectedIndex)), DBNull.Value))
            sqpay.Parameters.AddWithValue("@SQWHPerc", nudWithholdTax.Value)
            sqpay.Parameters.AddWithValue("@SQWHAmt", decWHTHome)
            sqpay.Parameters.AddWithValue("@SQWHAmtF", If(blnForeign, nudWithholdTaxAmt.Value, 0D))
            sqpay.Parameters.AddWithValue("@SQPaidBy", cboPaidBy.Text)
            sqpay.ExecuteNonQuery()

            Dim sqdt As New SqlCommand("INSERT INTO tblCustTransDT (dteJournalDate, lngCustTrID, lngCustPayID, decAmount, intTransType, decAmtOwingAtTime, bitReversed, dteIntDate, decAmountF, decAmtOwingAtTimeF, bitIsForeign) " &
                                       "VALUES (@SQDate, @SQTrID, @SQPayID, @SQAmount, @SQType, @SQOwing, 0, NULL, @SQAmountF, @SQOwingF, @SQForeign)", cn, sqrec)
            ' One command is reused for each movement by clearing its parameters. Amounts are
            ' negated, so receipts and discounts reduce what the document owes. What the document
            ' owed at the time is stored with each movement.
            Dim AddMovement = Sub(lngTrID As Long, intType As Integer, decAmount As Decimal, decOwing As Decimal, decOwingF As Decimal)
                                  sqdt.Parameters.Clear()
                                  sqdt.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
                                  sqdt.Parameters.AddWithValue("@SQTrID", lngTrID)
                                  sqdt.Parameters.AddWithValue("@SQPayID", lngPayID)
                                  sqdt.Parameters.AddWithValue("@SQAmount", -Home(decAmount))
                                  sqdt.Parameters.AddWithValue("@SQType", intType)
                                  sqdt.Parameters.AddWithValue("@SQOwing", decOwing)
                                  sqdt.Parameters.AddWithValue("@SQAmountF", If(blnForeign, -decAmount, 0D))
                                  sqdt.Parameters.AddWithValue("@SQOwingF", decOwingF)
                                  sqdt.Parameters.AddWithValue("@SQForeign", blnForeign)
                                  sqdt.ExecuteNonQuery()
                              End Sub
            For Each row As DataRow In dtReceiptsData.Rows
                ' What the document owed: column 8 in its own currency, OwingHome (16) in home.
                Dim decOwing As Decimal = If(blnForeign, ValueOf(row(16)), ValueOf(row(8)))
                Dim decOwingF As Decimal = If(blnForeign, ValueOf(row(8)), 0D)
                ' Allocation and discount are separate movements, and each is written only when it
                ' is non-zero.
                If ValueOf(row(12)) <> 0 Then AddMovement(CLng(row(13)), mEnums.PL_CustTransDTType.Payment, ValueOf(row(12)), decOwing, decOwingF)
                If ValueOf(row(11)) <> 0 Then AddMovement(CLng(row(13)), 3, ValueOf(row(11)), decOwing, decOwingF)
            Next

            If nudDeposit.Value <> 0 Then
                ' The deposit gets a transaction of its own, numbered MAX + 1 inside the
                ' transaction.
                cmd = New SqlCommand("SELECT ISNULL(MAX(lngCustTrID), 0) + 1 FROM tblCustTrans", cn, sqrec)
                Dim lngDepositID As Long = CLng(cmd.ExecuteScalar())
                Dim sqdep As New SqlCommand("INSERT INTO tblCustTrans (lngCustTrID, strCustName, dteSystemDate, dteJournalDate, strUserName, strInvDocID, strInvDepNumber, strSoNumber, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitDocReRated, decReRateCumltveValue, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) " &
                                            "VALUES (@SQTrID, @SQCust, @SQSystemDate, @SQDate, @SQUser, @SQSource, @SQReference, '', @SQType, @SQAmount, @SQAmountF, @SQCurrency, @SQForeign, @SQExchange, 0, 0, 0, 0, 0, @SQDate, @SQDate)", cn, sqrec)
                sqdep.Parameters.AddWithValue("@SQTrID", lngDepositID)
                sqdep.Parameters.AddWithValue("@SQCust", txtCustNumber.Text)
                sqdep.Parameters.AddWithValue("@SQSystemDate", Date.Today)
                sqdep.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
                sqdep.Parameters.AddWithValue("@SQUser", If(mSystemVariables.PL_oCurrentUser Is Nothing, "", mSystemVariables.PL_oCurrentUser.UserName))
                sqdep.Parameters.AddWithValue("@SQSource", txtSourceDoc.Text)
                sqdep.Parameters.AddWithValue("@SQReference", If(txtComment.Text.Length > 0, txtComment.Text, "Deposit"))
                sqdep.Parameters.AddWithValue("@SQType", CInt(PL_CustTrans_Stage_TransType.ReceiptDepositInvoice))
                ' Stored negative, the deposit stands as a credit on the customer's account.
                sqdep.Parameters.AddWithValue("@SQAmount", -Home(nudDeposit.Value))
                sqdep.Parameters.AddWithValue("@SQAmountF", If(blnForeign, -nudDeposit.Value, 0D))
                sqdep.Parameters.AddWithValue("@SQCurrency", strCurrency)
                sqdep.Parameters.AddWithValue("@SQForeign", blnForeign)
                sqdep.Parameters.AddWithValue("@SQExchange", decRate)
                sqdep.ExecuteNonQuery()
                ' AddMovement negates the amount, so the movement equals the header's
                ' -Home(deposit), and its owing-at-time is that same amount.
                AddMovement(lngDepositID, mEnums.PL_CustTransDTType.Invoice, nudDeposit.Value, -Home(nudDeposit.Value), If(blnForeign, -nudDeposit.Value, 0D))
            End If

            ' Settled flags and balances as the reversal keeps them.
            Dim sqlsettle As New SqlCommand("UPDATE tblCustTrans SET bitSettled = 1 WHERE bitSettled = 0 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", cn, sqrec)
            sqlsettle.ExecuteNonQuery()
            Dim sqlunsettle As New SqlCommand("UPDATE tblCustTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", cn, sqrec)
            sqlunsettle.ExecuteNonQuery()
            ' Balances are rebuilt from all unreversed movements; order-linked transactions count
            ' only with an invoice or a payment. Year-to-date figures come from invoices since the
            ' current year began.
            Dim sqlcustbal As New SqlCommand("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = tblCustomers.strCustName AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), decBalDueF = (SELECT ISNULL(SUM(tblCustTransDT.decAmountF),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = tblCustomers.strCustName AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), dteUpdated = GetDate() WHERE strCustName = @SQCustName", cn, sqrec)
            Dim lstCustomers As New List(Of String)(dicCustomers.Keys)
            ' The receipt's own customer is added for the case where only a deposit was taken.
            If Not lstCustomers.Contains(txtCustNumber.Text) Then lstCustomers.Add(txtCustNumber.Text)
            For Each strCust As String In lstCustomers
                sqlcustbal.Parameters.Clear()
                sqlcustbal.Parameters.AddWithValue("@SQCustName", strCust)
                sqlcustbal.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                sqlcustbal.ExecuteNonQuery()
            Next

            cmd = New SqlCommand("UPDATE tblLastIDs SET lngRCNumber = @SQNum", cn, sqrec)
            cmd.Parameters.AddWithValue("@SQNum", lngNextRCNumber)
            ' If no row was updated, tblLastIDs has no row yet, so one is inserted.
            If cmd.ExecuteNonQuery() = 0 Then
                cmd = New SqlCommand("INSERT INTO tblLastIDs (lngRCNumber) VALUES (@SQNum)", cn, sqrec)
                cmd.Parameters.AddWithValue("@SQNum", lngNextRCNumber)
                cmd.ExecuteNonQuery()
            End If

            sqrec.Commit()
            sqrec = Nothing
            ' Keeps the new payment's id on the form after the commit.
            lngPayIDLoaded = lngPayID

        Catch ex As Exception
            Try
                ' Errors from the rollback are swallowed, so the dialog shows the original
                ' failure.
                If sqrec IsNot Nothing Then sqrec.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Finally still runs and closes cn, but the form is not locked after a failure.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Reached only after a commit, so only a recorded receipt locks the form.
        LockDownAfterRecord()
        If mSystemVariables.MainForm IsNot Nothing Then mSystemVariables.MainForm.RefreshAllForms()
    End Sub

#End Region

End Class
End Namespace
