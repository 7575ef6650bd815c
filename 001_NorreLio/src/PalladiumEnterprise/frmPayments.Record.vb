' Writes the payment shown on frmPayments to the ledger and the vendor tables inside one SQL
' transaction, after CalcIT has refreshed the totals from the grid. The grid supplies the figures
' for each document: column 11 is paid, 10 is discount, 7 and 15 are the amount owing and 12 is
' the vendor transaction ID. The numeric boxes supply the prepayment, withholding and bank
' amounts. A clGLEntry journal is built and committed first, and its journal number then goes on
' the tblVendPay row, followed by the movement rows, the prepayment document, the settled flags,
' the vendor balances and the payment counter, all on the same transaction. On an exception
' everything is rolled back, and the form is locked and other forms refreshed only after a commit.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records the payment in one transaction, as the receipts record theirs and as btnReverse_Click
    ''' undoes it. It must be to a vendor, from an account, and be allocated in full: what the
    ''' documents take (Payment, column 11) less the tax withheld (nudWithholdTaxAmt, negative) plus
    ''' the prepayment is what was paid. The journal credits the bank with the amount paid, the
    ''' purchase discount account with the discount taken (column 10) and the withholding tax
    ''' code's accounts with the tax withheld, and debits the vendor's payable with what its
    ''' documents took and the prepayments account with the prepayment. Then the payment
    ''' (tblVendPay), its movement on each document (tblVendTransDT: the payment as type 2, the
    ''' discount as type 3, both negative), the prepayment as a document of its own (tblVendTrans
    ''' type 2, its movement type 1, as the reversal looks for it), the documents settled, the
    ''' vendor's balance and the last payment number. Refusals and failures are shown and nothing
    ''' is written.
    ''' </summary>
    Private Sub FileRecord()
        ' A posted payment is not recorded again. CalcIT refreshes nudTotal, nudPayUnmatched and
        ' the withholding amount from the grid before the checks below, unless blnLoading makes it
        ' return early.
        If blnPosted Then Exit Sub
        CalcIT()

        ' sqrec stays Nothing until BeginTransaction and is set back to Nothing after Commit, so
        ' the Catch rolls back only a transaction that is still open.
        Dim sqrec As SqlTransaction = Nothing
        Try
            ' Every refusal throws before the connection is opened, so nothing is written and the
            ' Catch just shows the message.
            If txtVendNumber.Text.Length = 0 Then Throw New InvalidUserOperationException("Please select the " & mSystemVariables.PL_NameVendors & " the payment is to.")
            Dim strBank As String = CStr(mSysFunctions.GetAccountNumber(txtAcct1.Text))
            If Len(strBank) = 0 Then Throw New InvalidUserOperationException("Please select the account the payment is made from.")

            ' These are totals in the vendor's currency, summed over the data rows from row 1.
            ' Empty cells add as 0.
            Dim decAllocated As Decimal = 0D
            Dim decDisc As Decimal = 0D
            For intRow As Integer = 1 To flxPayments.Rows.Count - 1
                decAllocated += CDec(flxPayments(intRow, 11))
                decDisc += CDec(flxPayments(intRow, 10))
            Next
            ' A row carrying only a discount is enough to record. The refusal comes only when
            ' payment, discount and prepayment are all zero.
            If decAllocated = 0 AndAlso decDisc = 0 AndAlso nudPrePayment.Value = 0 Then
                Throw New InvalidUserOperationException("There is nothing to record: allocate the payment to the documents it pays, or enter it as a prepayment.")
            End If
            ' Any nonzero unapplied amount refuses, whether positive (underallocated) or negative
            ' (more matched than paid).
            If nudPayUnmatched.Value <> 0 Then
                Throw New InvalidUserOperationException(String.Format("{0:#,##0.00} of the payment is not allocated: allocate it to documents or enter it as a prepayment.", nudPayUnmatched.Value))
            End If
            ' The tax lines are needed because the withheld amount is shared over them below, and
            ' the last line takes the remainder.
            If nudWithholdTaxAmt.Value <> 0 AndAlso (oTaxLine Is Nothing OrElse oTaxLine.Count = 0) Then
                Throw New InvalidUserOperationException("Please select the withholding tax code of the tax withheld.")
            End If

            ' Vendor and bank are judged separately. Each counts as foreign only when
            ' multicurrency is on and its code is nonempty and differs from the home code,
            ' ignoring case.
            Dim blnForeign As Boolean = mSystemVariables.PL_MulticurrencyEnabled AndAlso Len(strVendCurrencyCode) > 0 AndAlso StrComp(strVendCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            Dim blnBankForeign As Boolean = mSystemVariables.PL_MulticurrencyEnabled AndAlso Len(strBankCurrencyCode) > 0 AndAlso StrComp(strBankCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            ' The rate falls back to 1 for home currency or a nonpositive rate, so Home then only
            ' rounds to cents. Math.Round uses banker's rounding: 250.00 at 1.2345 gives 308.625,
            ' which rounds to 308.62.
            Dim decRate As Decimal = If(blnForeign AndAlso nudExchange.Value > 0, nudExchange.Value, 1D)
            Dim Home As Func(Of Decimal, Decimal) = Function(decAmount) Math.Round(decAmount * decRate, 2)
            ' The journal currency follows the vendor, not the bank.
            Dim strCurrency As String = If(blnForeign, strVendCurrencyCode, mSystemVariables.PL_HomeCurrencyCode)

            If cn.State <> ConnectionState.Open Then cn.Open()
            sqrec = cn.BeginTransaction()

            ' The larger of the stored counter plus one and the in-memory number is taken, so a
            ' number already reached in this session is not issued lower. The source number then
            ' tags the journal and every row written below.
            Dim cmd As New SqlCommand("SELECT ISNULL(MAX(lngPYNumber), 0) + 1 FROM tblLastIDs", cn, sqrec)
            lngNextPYNumber = Math.Max(lngNextPYNumber, CLng(cmd.ExecuteScalar()))
            txtSourceDoc.Text = GetNextDocNumber(0)
            ' The new payment ID is one above the highest existing ID, or 1 on an empty table.
            cmd = New SqlCommand("SELECT ISNULL(MAX(lngVendPayID), 0) + 1 FROM tblVendPay", cn, sqrec)
            Dim lngPayID As Long = CLng(cmd.ExecuteScalar())
            ' strComment is the fallback journal comment and the comment on every entry line.
            Dim strComment As String = txtVendNumber.Text & " - " & txtVendName.Text

            Dim GLEntryOB As New clGLEntry(sqrec, dtpDocDate.Value, strCurrency, decRate, False) With {.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases, .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Payments, .BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor, .CustVendGenInvID = txtVendNumber.Text, .EntryType = clGLEntry.JournalEntryType.aecjet_Payments, .PayType = clGLEntry.JournalEntryPayType.InvoicePayment, .Comment = If(txtComment.Text.Length > 0, txtComment.Text, strComment), .Source = txtSourceDoc.Text}

            ' Debits: the vendor's payable with what its documents took, then the prepayment.
            Dim decDebits As Decimal = 0D
            ' The payable is relieved of both payment and discount. Example: paid 980 with
            ' discount 20 debits the payable with 1000.
            Dim decTaken As Decimal = decAllocated + decDisc
            If decTaken <> 0 Then
                Dim strAP As String = GLEntryOB.GetAPAccount(txtVendNumber.Text, cn, sqrec)
                ' The vendor's own account is tried first. The linked default is used when it
                ' comes back empty, and the same applies to prepayments below.
                If Len(strAP) = 0 Then strAP = GLEntryOB.LinkedAccounts.AP
                ' The amount is passed as an absolute home value, and the flag changes with the
                ' sign, so a negative total, as from credit notes, goes the other way. The foreign
                ' amount is passed only for a foreign vendor.
                GLEntryOB.AddEntry(strAP, Math.Abs(Home(decTaken)), decTaken < 0, strComment, 0, If(blnForeign, Math.Abs(decTaken), 0D), txtSourceDoc.Text)
                decDebits += Home(decTaken)
            End If
            If nudPrePayment.Value <> 0 Then
                Dim strPrePay As String = GLEntryOB.GetPrePayAccount(txtVendNumber.Text, cn, sqrec)
                If Len(strPrePay) = 0 Then strPrePay = GLEntryOB.LinkedAccounts.Prepayments
                GLEntryOB.AddEntry(strPrePay, Math.Abs(Home(nudPrePayment.Value)), nudPrePayment.Value < 0, strComment, 0, If(blnForeign, Math.Abs(nudPrePayment.Value), 0D), txtSourceDoc.Text)
                decDebits += Home(nudPrePayment.Value)
            End If

            ' Credits: the discount, the tax withheld (shared over the code's taxes), and the bank
            ' with the rest, so rounding to cents cannot unbalance the entry.
            Dim decCredits As Decimal = Home(decDisc)
            ' The discount line is added whether or not a discount was taken.
            GLEntryOB.AddEntry(GLEntryOB.LinkedAccounts.PurchaseDiscount, Math.Abs(Home(decDisc)), decDisc > 0, strComment, 0, If(blnForeign, Math.Abs(decDisc), 0D), txtSourceDoc.Text)
            ' nudWithholdTaxAmt is held negative, so negating it gives the credit. Example: -150
            ' gives 150.
            Dim decWHTHome As Decimal = -Home(nudWithholdTaxAmt.Value)
            If decWHTHome <> 0 Then
                ' The absolute tax amounts of the lines act as weights for sharing the withheld
                ' amount.
                Dim decTaxes As Decimal = 0D
                For i As Integer = 0 To oTaxLine.Count - 1
                    decTaxes += Math.Abs(oTaxLine.DetailLine(i).ReturnTaxAmount())
                Next
                Dim decLeft As Decimal = decWHTHome
                For i As Integer = 0 To oTaxLine.Count - 1
                    Dim decShare As Decimal = decLeft
                    ' Each line but the last gets a rounded proportional share, and the last takes
                    ' what is left, so the shares add up exactly. Example: 150 over weights 60 and
                    ' 40 gives 90, then 60. With zero weights, the last line takes it all.
                    If i < oTaxLine.Count - 1 Then
                        decShare = If(decTaxes = 0, 0D, Math.Round(decWHTHome * Math.Abs(oTaxLine.DetailLine(i).ReturnTaxAmount()) / decTaxes, 2))
                    End If
                    decLeft -= decShare
                    GLEntryOB.AddEntry(oTaxLine.DetailLine(i).LinkedAccount, Math.Abs(decShare), decShare > 0, strComment, 0, 0D, txtSourceDoc.Text)
                Next
                decCredits += decWHTHome
            End If
            ' The bank is the balancing figure. Example: payable 1000, discount 20 and withholding
            ' 150 give 1000 - 170 = 830 paid from the bank.
            Dim decBankHome As Decimal = decDebits - decCredits
            ' For a foreign bank, the bank's own amount comes from nudBankAmount and the extra
            ' flag is passed.
            GLEntryOB.AddEntry(strBank, Math.Abs(decBankHome), decBankHome > 0, strComment, 0, If(blnBankForeign, Math.Abs(nudBankAmount.Value), 0D), txtSourceDoc.Text, blnBankForeign)
            GLEntryOB.uCommit(True, False, False, 0)
            ' The journal number is read after uCommit. It is stored in tblVendPay.lngJourID,
            ' which btnReverse_Click reads to build the reversing entry.
            Dim lngJourID As Long = GLEntryOB.RETURNTransJournalNumber

            Dim sqpay As New SqlCommand("INSERT INTO tblVendPay (lngVendPayID, dteSystemDate, dteJournalDate, strUserName, lngJourID, strVendName, strSource, intBankAcct, decAmount, bitReversed, bitReversal, strComment, intPayBy, decDeposit, decDepositF, strCurrency, bitIsForeign, decExchange, bitFromInvPaymt, blnForeignBank, decBankExchange, strBankCurrency, decBankAmount, decBankAmountF, strReference, strWHTaxCode, decWHPerc, decWHAmt, decWHAmtF, strPaidBy) " &
                                        "VALUES (@SQPayID, @SQSystemDate, @SQDate, @SQUser, @SQJourID, @SQVendor, @SQSource, @SQBank, @SQAmount, 0, 0, @SQComment, 0, @SQDeposit, @SQDepositF, @SQCurrency, @SQForeign, @SQExchange, 0, @SQForeignBank, @SQBankExchange, @SQBankCurrency, @SQBankAmount, @SQBankAmountF, @SQReference, @SQWHCode, @SQWHPerc, @SQWHAmt, @SQWHAmtF, @SQPaidBy)", cn, sqrec)
            sqpay.Parameters.AddWithValue("@SQPayID", lngPayID)
            sqpay.Parameters.AddWithValue("@SQSystemDate", Date.Today)
            sqpay.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
            sqpay.Parameters.AddWithValue("@SQUser", If(mSystemVariables.PL_oCurrentUser Is Nothing, "", mSystemVariables.PL_oCurrentUser.UserName))
            sqpay.Parameters.AddWithValue("@SQJourID", lngJourID)
            sqpay.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
            sqpay.Parameters.AddWithValue("@SQSource", txtSourceDoc.Text)
            sqpay.Parameters.AddWithValue("@SQBank", strBank)
            ' decAmount holds the paid amount in home currency, while decBankAmount holds the
            ' balancing bank figure from the journal.
            sqpay.Parameters.AddWithValue("@SQAmount", Home(nudPayAmt.Value))
            sqpay.Parameters.AddWithValue("@SQComment", txtComment.Text)
            sqpay.Parameters.AddWithValue("@SQDeposit", Home(nudPrePayment.Value))
            sqpay.Parameters.AddWithValue("@SQDepositF", If(blnForeign, nudPrePayment.Value, 0D))
            sqpay.Parameters.AddWithValue("@SQCurrency", strCurrency)
            sqpay.Parameters.AddWithValue("@SQForeign", blnForeign)
            sqpay.Parameters.AddWithValue("@SQExchange", decRate)
            sqpay.Parameters.AddWithValue("@SQForeignBank", blnBankForeign)
            sqpay.Parameters.AddWithValue("@SQBankExchange", If(blnBankForeign, nudBankExchange.Value, 1D))
            sqpay.Parameters.AddWithValue("@SQBankCurrency", If(blnBankForeign, strBankCurrencyCode, mSystemVariables.PL_HomeCurrencyCode))
            sqpay.Parameters.AddWithValue("@SQBankAmount", decBankHome)
            sqpay.Parameters.AddWithValue("@SQBankAmountF", If(blnBankForeign, nudBankAmount.Value, 0D))
            sqpay.Parameters.AddWithValue("@SQReference", txtReference.Text)
            ' The code is taken from the hidden list at the visible combo's index. DBNull is used
            ' when nothing is selected.
            sqpay.Parameters.AddWithValue("@SQWHCode", If(cboWTTaxCode.SelectedIndex >= 0, CObj(cboWTTaxCodeHidden.Items(cboWTTaxCode.SelectedIndex)), DBNull.Value))
            sqpay.Parameters.AddWithValue("@SQWHPerc", nudWithholdTax.Value)
            ' As the form shows it (negative) and LoadPY reads it back.
            sqpay.Parameters.AddWithValue("@SQWHAmt", -decWHTHome)
            ' This stores the withheld amount as entered, and only when the bank is foreign.
            sqpay.Parameters.AddWithValue("@SQWHAmtF", If(blnBankForeign, nudWithholdTaxAmt.Value, 0D))
            sqpay.Parameters.AddWithValue("@SQPaidBy", cboPaidBy.Text)
            sqpay.ExecuteNonQuery()

            Dim sqdt As New SqlCommand("INSERT INTO tblVendTransDT (dteJournalDate, lngVendTrID, lngVendPayID, decAmount, intTransType, decAmtOwingAtTime, bitReversed, decAmountF, decAmtOwingAtTimeF, bitIsForeign) " &
                                       "VALUES (@SQDate, @SQTrID, @SQPayID, @SQAmount, @SQType, @SQOwing, 0, @SQAmountF, @SQOwingF, @SQForeign)", cn, sqrec)
            ' One command serves every movement, with its parameters cleared on each call. Amounts
            ' are stored negated in home currency, so payments and discounts lower what the
            ' document owes. The foreign amount is set only for a foreign vendor.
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
            For intRow As Integer = 1 To flxPayments.Rows.Count - 1
                ' What the document owed: column 7 in its own currency, column 15 in home.
                Dim decOwing As Decimal = If(blnForeign, CDec(flxPayments(intRow, 15)), CDec(flxPayments(intRow, 7)))
                Dim decOwingF As Decimal = If(blnForeign, CDec(flxPayments(intRow, 7)), 0D)
                ' Column 12 links the movement to the document's tblVendTrans row. Rows with zero
                ' payment and zero discount get no movement.
                If CDec(flxPayments(intRow, 11)) <> 0 Then AddMovement(CLng(flxPayments(intRow, 12)), PL_VendTransType.Payments, CDec(flxPayments(intRow, 11)), decOwing, decOwingF)
                If CDec(flxPayments(intRow, 10)) <> 0 Then AddMovement(CLng(flxPayments(intRow, 12)), 3, CDec(flxPayments(intRow, 10)), decOwing, decOwingF)
                ' The approval line the row was converted from (its UserData) is paid, so it leaves the approvals still open.
                If flxPayments.Rows(intRow).UserData IsNot Nothing Then
                    cmd = New SqlCommand("UPDATE tblVendPayApprovalDT SET bitPaid = 1 WHERE lngVendPayApprovalLineID = @SQLineID", cn, sqrec)
                    cmd.Parameters.AddWithValue("@SQLineID", CLng(flxPayments.Rows(intRow).UserData))
                    cmd.ExecuteNonQuery()
                End If
            Next
            ' A loaded prepayment approval is marked used, so it is not offered again.
            If lngPaymentApprovalDepositIDLoaded > 0 Then
                cmd = New SqlCommand("UPDATE tblVendPayApproval SET bitPrepaymentUsed = 1 WHERE lngVendPayApprovalID = @SQApprovalID", cn, sqrec)
                cmd.Parameters.AddWithValue("@SQApprovalID", lngPaymentApprovalDepositIDLoaded)
                cmd.ExecuteNonQuery()
            End If

            ' A nonzero prepayment becomes a document of its own, so later payments can match it.
            If nudPrePayment.Value <> 0 Then
                ' The ID is one above the highest existing, taken inside the same transaction.
                cmd = New SqlCommand("SELECT ISNULL(MAX(lngVendTrID), 0) + 1 FROM tblVendTrans", cn, sqrec)
                Dim lngPrePayID As Long = CLng(cmd.ExecuteScalar())
                Dim sqpre As New SqlCommand("INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteSystemDate, dteJournalDate, strUserName, strInvPDocID, strInvDepNumber, strPoNumber, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitDocReRated, decReRateCumltveValue, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) " &
                                            "VALUES (@SQTrID, @SQVendor, @SQSystemDate, @SQDate, @SQUser, @SQSource, @SQReference, '', @SQType, @SQAmount, @SQAmountF, @SQCurrency, @SQForeign, @SQExchange, 0, 0, 0, 0, 0, @SQDate, @SQDate)", cn, sqrec)
                sqpre.Parameters.AddWithValue("@SQTrID", lngPrePayID)
                sqpre.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
                sqpre.Parameters.AddWithValue("@SQSystemDate", Date.Today)
                sqpre.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
                sqpre.Parameters.AddWithValue("@SQUser", If(mSystemVariables.PL_oCurrentUser Is Nothing, "", mSystemVariables.PL_oCurrentUser.UserName))
                sqpre.Parameters.AddWithValue("@SQSource", txtSourceDoc.Text)
                ' With no reference entered, the document is labelled "Prepayment".
                sqpre.Parameters.AddWithValue("@SQReference", If(txtReference.Text.Length > 0, txtReference.Text, "Prepayment"))
                sqpre.Parameters.AddWithValue("@SQType", CInt(PL_VendTransType.Payments))
                sqpre.Parameters.AddWithValue("@SQAmount", -Home(nudPrePayment.Value))
                sqpre.Parameters.AddWithValue("@SQAmountF", If(blnForeign, -nudPrePayment.Value, 0D))
                sqpre.Parameters.AddWithValue("@SQCurrency", strCurrency)
                sqpre.Parameters.AddWithValue("@SQForeign", blnForeign)
                sqpre.Parameters.AddWithValue("@SQExchange", decRate)
                sqpre.ExecuteNonQuery()
                ' AddMovement negates the prepayment, so the movement and the owing figures passed
                ' here are both negative.
                AddMovement(lngPrePayID, PL_VendTransType.Invoice, nudPrePayment.Value, -Home(nudPrePayment.Value), If(blnForeign, -nudPrePayment.Value, 0D))
            End If

            ' Settled flags and the balance as the reversal keeps them.
            Dim sqlsettle As New SqlCommand("UPDATE tblVendTrans SET bitSettled = 1 WHERE bitSettled = 0 AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE bitReversed = 0 GROUP BY lngVendTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", cn, sqrec)
            ' This runs after all movement inserts, so documents this payment brought to zero are
            ' settled. It applies to every vendor, not just this one.
            sqlsettle.ExecuteNonQuery()
            Dim sqlunsettle As New SqlCommand("UPDATE tblVendTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE bitReversed = 0 GROUP BY lngVendTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", cn, sqrec)
            sqlunsettle.ExecuteNonQuery()
            Dim sqlvendbal As New SqlCommand("UPDATE tblVendors " &
                                    "SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) " &
                                    "FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " &
                                    "WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), " &
                                    "decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), " &
                                   "decBalDueF = (SELECT ISNULL(SUM(tblVendTransDT.decAmountF),0) " &
                                   "FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " &
                                   "WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), " &
                                    "decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), " &
                                   "dteLastUpdated = GetDate() " &
                                   "WHERE strVendName = @SQVendor", cn, sqrec)
            sqlvendbal.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
            sqlvendbal.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
            ' The balances are rebuilt after the movements, so they include this payment.
            sqlvendbal.ExecuteNonQuery()

            ' The counter row is updated and created if missing, so the first payment inserts it.
            cmd = New SqlCommand("UPDATE tblLastIDs SET lngPYNumber = @SQNum", cn, sqrec)
            cmd.Parameters.AddWithValue("@SQNum", lngNextPYNumber)
            If cmd.ExecuteNonQuery() = 0 Then
                cmd = New SqlCommand("INSERT INTO tblLastIDs (lngPYNumber) VALUES (@SQNum)", cn, sqrec)
                cmd.Parameters.AddWithValue("@SQNum", lngNextPYNumber)
                cmd.ExecuteNonQuery()
            End If

            ' sqrec is cleared so the Catch does not roll back a committed transaction.
            ' lngPayIDLoaded then points at the new payment, for reversal.
            sqrec.Commit()
            sqrec = Nothing
            lngPayIDLoaded = lngPayID

        Catch ex As Exception
            ' A failing rollback is ignored so that the original error is the one shown. Exit Sub
            ' skips the lock-down below.
            Try
                If sqrec IsNot Nothing Then sqrec.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                ' The connection is closed on every path, success or failure.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' This is reached only after a commit.
        LockDownAfterRecord()
        If mSystemVariables.MainForm IsNot Nothing Then mSystemVariables.MainForm.RefreshAllForms()
    End Sub

End Class
End Namespace
