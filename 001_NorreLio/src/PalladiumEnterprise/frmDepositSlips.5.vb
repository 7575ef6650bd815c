' Posts a deposit slip from the form's three grids to the ledger and the deposit tables inside one
' SQL transaction on the shared connection cn. FileRecord refreshes the totals through CalcIT and
' validates them. It then either reverses and deletes an earlier version of the slip or allocates
' a fresh document number, and in both cases builds the journal with clGLEntry and writes the slip
' rows. All database work shares the transaction tr, so a failure at any step rolls back the
' journal and every insert together. On success the form is locked by LockDownAfterRecord and
' other open forms are refreshed.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmDepositSlips

    ''' <summary>
    ''' Records the slip in one transaction: the funds move from the accounts listed (credited) to
    ''' the bank (debited) in one journal through clGLEntry.uCommit, and the slip is kept with its
    ''' accounts, cheques and counted cash (tblDeposits, tblDepositsA, tblDepositsCK, tblDepositsCA)
    ''' under the next deposit slip number (tblLastIDs.lngDPNumber). The cheques and cash on the
    ''' slip must add up to the amount taken from the accounts. An adjustment first reverses the
    ''' slip's earlier journal and keeps its number.
    ''' </summary>
    Private Sub FileRecord()
        ' Totals are recomputed from the grids first, so the checks below compare current sums
        ' rather than values left from an earlier edit.
        CalcIT()
        Try
            If Len(txtAcct1.Text) = 0 Then Throw New InvalidUserOperationException("Please Select the Bank Account to Deposit to.")
            For intRow As Integer = 1 To flxAccounts.Rows.Count - 1
                ' Any non-zero amount needs an account; rows with a zero amount may stay blank and
                ' are skipped when posting.
                If CDec(flxAccounts(intRow, 3)) <> 0 AndAlso Len(CStr(flxAccounts(intRow, 1))) = 0 Then Throw New InvalidUserOperationException("Please Select an Account for Every Amount to Deposit.")
            Next
            If nudToDeposit.Value = 0 Then Throw New InvalidUserOperationException("Please Enter the Accounts and Amounts to Deposit.")
            ' The slip total is cheques plus cash, as computed by CalcIT. Example: accounts of
            ' 230.00 against cheques of 150.00 and cash of 80.00 pass, while cash of 70.00 is
            ' refused.
            If nudSlipTotal.Value <> nudToDeposit.Value Then Throw New InvalidUserOperationException("The " & mSystemVariables.PL_NameCheque & "s and cash on the slip (" & Format(nudSlipTotal.Value, "#,##0.00") & ") must equal the amount to deposit (" & Format(nudToDeposit.Value, "#,##0.00") & ").")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' Validation failures stop here, before the connection is opened, so nothing is
            ' written.
            Exit Sub
        End Try

        ' A text comparison ignores case, so a currency code that differs only in case counts as
        ' the home currency.
        Dim blnForeign As Boolean = StrComp(mSystemVariables.PL_HomeCurrencyCode, strAccountCurrency, CompareMethod.Text) <> 0
        ' Home-currency slips use a rate of 1, so home amounts equal the typed amounts.
        Dim decExchange As Decimal = If(blnForeign, nudExchange.Value, 1D)
        Dim strBank As String = mSysFunctions.GetAccountNumber(txtAcct1.Text)
        Dim intBankDept As Integer = mSysFunctions.GetDepartmentNumber(txtAcct1.Text)
        Dim strDocNumber As String = txtDocNumber.Text
        Dim tr As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tr = cn.BeginTransaction

            If blnAdjustingEntry Then
                ' The reversal is posted in home currency at rate 1 on the adjusted journal's own
                ' date, before anything new is written.
                Dim clReverse As New clGLEntry(tr, dteAdjJournalDate, mSystemVariables.PL_HomeCurrencyCode, 1, False)
                clReverse.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                clReverse.EntryType = clGLEntry.JournalEntryType.aecjet_General
                clReverse.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                clReverse.BankReconType = clGLEntry.BankReconTransModuleTypes.General
                clReverse.CustVendGenInvID = "0"
                clReverse.Comment = "Reversal of " & strDocNumber
                clReverse.Source = strDocNumber
                clReverse.LoadReversalEntryIntoObject(lngAdjJournalID, True, True, dteAdjJournalDate)
                clReverse.uCommit(True, False, False, 0)
                ' All stored rows of the slip are removed so the inserts below can rewrite it
                ' under the same document number.
                For Each strTable As String In {"tblDeposits", "tblDepositsA", "tblDepositsCK", "tblDepositsCA"}
                    Dim cmdDel As New SqlCommand("DELETE FROM " & strTable & " WHERE strDepDocID = @SQDepDocID", cn, tr)
                    cmdDel.Parameters.AddWithValue("@SQDepDocID", strDocNumber)
                    cmdDel.ExecuteNonQuery()
                Next
            Else
                ' The number is read inside the transaction, so it and its update below commit or
                ' roll back together; ISNULL gives 1 when the table has no rows.
                lngNextDPNumber = CLng(New SqlCommand("SELECT ISNULL(MAX(lngDPNumber), 0) + 1 FROM tblLastIDs", cn, tr).ExecuteScalar())
                strDocNumber = GetNextDocNumber()
                Dim cmdUsed As New SqlCommand("SELECT COUNT(*) FROM tblDeposits WHERE strDepDocID = @SQDepDocID", cn, tr)
                cmdUsed.Parameters.AddWithValue("@SQDepDocID", strDocNumber)
                ' GetNextDocNumber(1) also advances lngNextDPNumber, so the loop walks upward
                ' until a free number is found. Example: if DP-000000042 is already used,
                ' DP-000000043 is tried next.
                While CInt(cmdUsed.ExecuteScalar()) > 0
                    strDocNumber = GetNextDocNumber(1)
                    cmdUsed.Parameters("@SQDepDocID").Value = strDocNumber
                End While
                ' The advanced number is saved, so the next slip starts from it. The UPDATE sets
                ' every row; on an empty table it affects none, and a first row is inserted
                ' instead.
                Dim cmdLastID As New SqlCommand("UPDATE tblLastIDs SET lngDPNumber = @SQNumber", cn, tr)
                cmdLastID.Parameters.AddWithValue("@SQNumber", lngNextDPNumber)
                If cmdLastID.ExecuteNonQuery() = 0 Then
                    cmdLastID.CommandText = "INSERT INTO tblLastIDs (lngDPNumber) VALUES (@SQNumber)"
                    cmdLastID.ExecuteNonQuery()
                End If
            End If

            ' The accounts are in home currency; a foreign bank is debited with the slip in its own
            ' currency at the slip's rate, its home value the sum of the rounded lines.
            Dim clEntry As New clGLEntry(tr, dtpDate.Value, strAccountCurrency, decExchange, False)
            clEntry.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
            clEntry.EntryType = clGLEntry.JournalEntryType.aecjet_General
            clEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
            clEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.General
            clEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            clEntry.CustVendGenInvID = "0"
            clEntry.Comment = txtComment.Text
            clEntry.Source = strDocNumber
            Dim decHomeTotal As Decimal = 0
            Dim cmdLine As New SqlCommand("INSERT INTO tblDepositsA (intGLNumber, decAmount, intDept, strDepDocID, strCurrency, decExchange) VALUES (@SQGLNumber, @SQAmount, @SQDept, @SQDepDocID, @SQCurrency, @SQExchange)", cn, tr)
            For intRow As Integer = 1 To flxAccounts.Rows.Count - 1
                Dim decAmount As Decimal = CDec(flxAccounts(intRow, 3))
                ' Zero lines, including the trailing empty grid line, are neither posted nor
                ' stored.
                If decAmount = 0 Then Continue For
                Dim strAccount As String = CStr(flxAccounts(intRow, 1))
                ' Each line is rounded to cents before summing, so the bank line equals the sum of
                ' the account lines exactly. Example: 100.00 at 1.23456 gives 123.46.
                Dim decHome As Decimal = Math.Round(decAmount * decExchange, 2)
                decHomeTotal += decHome
                clEntry.AddEntry(mSysFunctions.GetAccountNumber(strAccount), decHome, True, txtComment.Text, mSysFunctions.GetDepartmentNumber(strAccount))
                cmdLine.Parameters.Clear()
                cmdLine.Parameters.AddWithValue("@SQGLNumber", mSysFunctions.GetAccountNumber(strAccount))
                cmdLine.Parameters.AddWithValue("@SQAmount", decAmount)
                ' A department of 0 is stored as NULL.
                cmdLine.Parameters.AddWithValue("@SQDept", If(mSysFunctions.GetDepartmentNumber(strAccount) = 0, DBNull.Value, CObj(mSysFunctions.GetDepartmentNumber(strAccount))))
                cmdLine.Parameters.AddWithValue("@SQDepDocID", strDocNumber)
                cmdLine.Parameters.AddWithValue("@SQCurrency", strAccountCurrency)
                cmdLine.Parameters.AddWithValue("@SQExchange", decExchange)
                cmdLine.ExecuteNonQuery()
            Next
            If blnForeign Then
                ' A foreign bank line carries the slip total as its foreign amount alongside the
                ' home total.
                clEntry.AddEntry(strBank, decHomeTotal, False, txtComment.Text, intBankDept, nudSlipTotal.Value, "", True, strAccountCurrency, decExchange)
            Else
                clEntry.AddEntry(strBank, decHomeTotal, False, txtComment.Text, intBankDept)
            End If
            ' The journal is posted within tr, so a later insert failure also rolls it back; its
            ' journal number is read afterwards for the slip row.
            clEntry.uCommit(True, False, False, 0)

            Dim cmdSlip As New SqlCommand("INSERT INTO tblDeposits (strDepDocID, strCurrency, decExchange, dteJournalDate, strComment, intGLNumber, decAmountF, decAmount, decCashTotal, decCheqTotal, lngJourID, intDept, dteSystemDate, strUserName) " &
                                          "VALUES (@SQDepDocID, @SQCurrency, @SQExchange, @SQDate, @SQComment, @SQGLNumber, @SQAmountF, @SQAmount, @SQCash, @SQCheques, @SQJourID, @SQDept, GETDATE(), @SQUser)", cn, tr)
            cmdSlip.Parameters.AddWithValue("@SQDepDocID", strDocNumber)
            cmdSlip.Parameters.AddWithValue("@SQCurrency", strAccountCurrency)
            cmdSlip.Parameters.AddWithValue("@SQExchange", decExchange)
            cmdSlip.Parameters.AddWithValue("@SQDate", dtpDate.Value.Date)
            cmdSlip.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmdSlip.Parameters.AddWithValue("@SQGLNumber", strBank)
            ' The foreign amount is 0 for home-currency slips.
            cmdSlip.Parameters.AddWithValue("@SQAmountF", If(blnForeign, nudSlipTotal.Value, 0D))
            cmdSlip.Parameters.AddWithValue("@SQAmount", decHomeTotal)
            cmdSlip.Parameters.AddWithValue("@SQCash", nudCashTotal.Value)
            cmdSlip.Parameters.AddWithValue("@SQCheques", nudChequeTotal.Value)
            cmdSlip.Parameters.AddWithValue("@SQJourID", clEntry.RETURNTransJournalNumber)
            cmdSlip.Parameters.AddWithValue("@SQDept", If(intBankDept = 0, DBNull.Value, CObj(intBankDept)))
            cmdSlip.Parameters.AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
            cmdSlip.ExecuteNonQuery()

            Dim cmdCheque As New SqlCommand("INSERT INTO tblDepositsCK (strDepDocID, strChequeNo, strDrawer, decAmount, strCurrency, decExchange) VALUES (@SQDepDocID, @SQNumber, @SQDrawer, @SQAmount, @SQCurrency, @SQExchange)", cn, tr)
            For intRow As Integer = 1 To flxCheques.Rows.Count - 1
                ' Cheque lines with a zero amount, such as the trailing empty line, are not
                ' stored.
                If CDec(flxCheques(intRow, 3)) = 0 Then Continue For
                cmdCheque.Parameters.Clear()
                cmdCheque.Parameters.AddWithValue("@SQDepDocID", strDocNumber)
                ' A missing cheque number or drawer is stored as an empty string.
                cmdCheque.Parameters.AddWithValue("@SQNumber", If(CStr(flxCheques(intRow, 1)), ""))
                cmdCheque.Parameters.AddWithValue("@SQDrawer", If(CStr(flxCheques(intRow, 2)), ""))
                cmdCheque.Parameters.AddWithValue("@SQAmount", CDec(flxCheques(intRow, 3)))
                cmdCheque.Parameters.AddWithValue("@SQCurrency", strAccountCurrency)
                cmdCheque.Parameters.AddWithValue("@SQExchange", decExchange)
                cmdCheque.ExecuteNonQuery()
            Next
            Dim cmdCash As New SqlCommand("INSERT INTO tblDepositsCA (strDepDocID, intQuantity, strDenomName, decAmount, intLineNum, decDemon, strCurrency, decExchange) VALUES (@SQDepDocID, @SQQuantity, @SQName, @SQAmount, @SQLine, @SQDemon, @SQCurrency, @SQExchange)", cn, tr)
            For intRow As Integer = 1 To flxCash.Rows.Count - 1
                If CDec(flxCash(intRow, 2)) = 0 Then Continue For
                cmdCash.Parameters.Clear()
                cmdCash.Parameters.AddWithValue("@SQDepDocID", strDocNumber)
                cmdCash.Parameters.AddWithValue("@SQQuantity", CInt(flxCash(intRow, 0)))
                cmdCash.Parameters.AddWithValue("@SQName", If(CStr(flxCash(intRow, 1)), ""))
                cmdCash.Parameters.AddWithValue("@SQAmount", CDec(flxCash(intRow, 2)))
                ' The grid row index is stored as the line number, so skipped zero rows leave gaps
                ' in the numbering.
                cmdCash.Parameters.AddWithValue("@SQLine", intRow)
                cmdCash.Parameters.AddWithValue("@SQDemon", CDec(flxCash(intRow, 3)))
                cmdCash.Parameters.AddWithValue("@SQCurrency", strAccountCurrency)
                cmdCash.Parameters.AddWithValue("@SQExchange", decExchange)
                cmdCash.ExecuteNonQuery()
            Next

            ' The transaction is committed only after the journal and all slip rows are written.
            tr.Commit()
            ' The form shows the number actually used, which can differ from the one shown before
            ' posting when that number was already taken.
            txtDocNumber.Text = strDocNumber
            lngJournalID = clEntry.RETURNTransJournalNumber
            blnAdjustingEntry = False
        Catch ex As Exception
            Try
                ' A failed rollback is ignored so that the original error is the one reported.
                If tr IsNot Nothing Then tr.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' This runs on every path, including the Exit Sub statements, so the shared connection
            ' is always closed afterwards.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try

        ' This is reached only after a successful commit; locking sets blnPosted, which also stops
        ' CalcIT from changing the totals.
        LockDownAfterRecord()
        mSystemVariables.MainForm.RefreshAllForms()
    End Sub

End Class
End Namespace
