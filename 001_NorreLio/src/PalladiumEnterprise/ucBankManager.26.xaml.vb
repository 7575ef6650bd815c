' Reverses or deletes the bank manager batch shown on screen, choosing by the caption of
' btnReverse. For "Reverse", once the user confirms the reversal dialog, it deletes the center
' entries of every journal linked to the batch in one transaction. It then walks the grid's
' binding list and hands each line to a vendor, customer or general-ledger routine according to
' its account type, and resets the screen. For "Delete", it removes the batch header, detail and
' allocation rows in one transaction without touching any journal. The customer and GL routines
' first check the line without a transaction, then reopen the shared connection
' mSystemVariables.cn for a transaction. That transaction posts a reversing clGLEntry, deletes the
' source rows, removes the bank manager line and, when the batch is empty, deletes its document
' records. Every block opens the shared connection only when it is not already open and closes it
' in Finally, so each block depends on reopening it itself.
Imports System.ComponentModel
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' The header text of btnReverse selects the branch: "Reverse" undoes posted lines, "Delete"
    ''' drops the whole batch, and any other caption does nothing.
    ''' </summary>
    Private Sub Reverse_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        If btnReverse.Header = "Reverse" Then
            If gcBankManager.VisibleRowCount > 0 Then
                String.Compare(mSystemVariables.PL_HomeCurrencyCode, strBankCurrencyCode)
                ' The dialog is built as a Receipt reversal dated from dtpDocDate; only its
                ' DialogResult is used here, and any result other than Cancel goes ahead.
                Dim frmReversalInst As New frmReversal(frmReversal.ReversalType.Receipt, dtpDocDate.DateTime)
                If frmReversalInst.ShowDialog(parentForm) <> Windows.Forms.DialogResult.Cancel Then
                    'Code to call reversal for header
                    Dim cmd As Data.SqlClient.SqlCommand
                    ' lngJournalID, dteJournalDate and blnPreviousYear are set once before the
                    ' journal loop and are not reset for each journal, so a journal that matches
                    ' no row keeps the previous journal's values.
                    Dim dteJournalDate As Date
                    Dim lngJournalID As Long
                    Dim blnPreviousYear As Boolean

                    ' tran starts as Nothing so the Catch can tell whether BeginTransaction was
                    ' reached before it tries a rollback.
                    Dim tran As Data.SqlClient.SqlTransaction = Nothing

                    'Open connection as all database call will be made during the process
                    Try
                        ' The connection is shared across the screen, so it is opened only when
                        ' not already open; calling Open on an open SqlConnection throws.
                        If Not mSystemVariables.cn.State = Data.ConnectionState.Open Then
                            mSystemVariables.cn.Open()
                        End If

                        tran = mSystemVariables.cn.BeginTransaction()

                        lngJournalID = 0
                        blnPreviousYear = False

                        Dim strJEDocID As String

                        ' The document IDs are buffered in a list so the reader is closed before
                        ' the delete commands run, because SqlClient allows only one open reader
                        ' per connection unless multiple active result sets are enabled.
                        Dim arlJournals As New List(Of String)

                        ' The ISNULL filter skips detail rows whose journal document ID is null or
                        ' empty, so only lines that carry a journal reference are visited.
                        cmd = New SqlClient.SqlCommand("SELECT strJEDocID FROM tblBankManagerBatchDT WHERE (strBMDocID = @SQBMDocID) AND (ISNULL(strJEDocID,'') <> '')", mSystemVariables.cn, tran)
                        cmd.Parameters.AddWithValue("@SQBMDocID", txtSourceDoc.Text)
                        Using dtrJournals As Data.SqlClient.SqlDataReader = cmd.ExecuteReader
                            If dtrJournals.HasRows Then
                                While dtrJournals.Read
                                    arlJournals.Add(dtrJournals(0))
                                End While
                            End If
                            dtrJournals.Close()
                        End Using

                        For Each strJEDocID In arlJournals
                            cmd = New SqlClient.SqlCommand("SELECT lngJourID, dteJournalDate FROM tblJournalEntryDocCB WHERE strJEDocID = @SQDocID", mSystemVariables.cn, tran)
                            cmd.Parameters.AddWithValue("@SQDocID", strJEDocID)
                            ' If several rows share the document ID, the last row read wins; if
                            ' none match, the values from the previous pass stay in place.
                            Using dtrRev As Data.SqlClient.SqlDataReader = cmd.ExecuteReader
                                While dtrRev.Read
                                    lngJournalID = CLng(dtrRev(0))
                                    dteJournalDate = CDate(dtrRev(1))
                                End While
                                dtrRev.Close()
                            End Using
                            'Determine if journal is from previous year or not
                            If dteJournalDate >= mSysVariables.dteCurrentYearBegan Then
                                blnPreviousYear = True
                            ElseIf dteJournalDate >= mSysVariables.dteLYStarted Then
                                blnPreviousYear = False
                            End If
                            ' The flag picks the table: True deletes the journal's rows from
                            ' tblCenterEnt, False deletes them from tblCenterEntLY.
                            If blnPreviousYear Then
                                'Delete journal entries from current year
                                cmd = New SqlClient.SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", mSystemVariables.cn, tran)
                                cmd.Parameters.AddWithValue("@SQJournal", lngJournalID)
                                cmd.ExecuteNonQuery()
                            Else
                                'Delete journal entries from last year
                                cmd = New SqlClient.SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", mSystemVariables.cn, tran)
                                cmd.Parameters.AddWithValue("@SQJournal", lngJournalID)
                                cmd.ExecuteNonQuery()
                            End If
                        Next

                        ' The commit covers only these center-entry deletes; the per-line
                        ' reversals below run in their own transactions, so a later failure does
                        ' not undo these deletions.
                        tran.Commit()

                    Catch ex As Exception
                        Try
                            If tran IsNot Nothing Then
                                ' The rollback sits in its own Try so that a failing rollback, for
                                ' example on a broken connection, does not replace the original
                                ' exception shown below.
                                tran.Rollback()
                            End If
                        Catch ex2 As Exception

                        End Try
                        ' The error is shown and the line reversals below are skipped after a
                        ' rollback here.
                        mSystemVariables.ErrorDialog.Show(ex, My.Forms.frmBankManager, False)
                        Exit Sub
                    Finally
                        Try
                            ' Closing here leaves the shared connection closed; each line routine
                            ' below reopens it for its own work.
                            If Not mSystemVariables.cn.State = Data.ConnectionState.Closed Then
                                mSystemVariables.cn.Close()
                            End If
                        Catch
                        End Try
                    End Try

                    ' DirectCast requires ItemsSource to be a BindingList(Of BMSetup); any other
                    ' type throws, and this sits outside every Try in the method.
                    Dim bindinglist As BindingList(Of BMSetup) = DirectCast(gcBankManager.ItemsSource, BindingList(Of BMSetup))
                    ' Entries that are Nothing are skipped. Each routine catches and shows its own
                    ' errors, so one failing line does not stop the loop from reversing the rest.
                    For u As Integer = 0 To bindinglist.Count - 1
                        If bindinglist(u) IsNot Nothing Then
                            ' The account type is compared with the configured vendor and customer
                            ' names and with the literal "General Ledger"; a line of any other
                            ' type is left unreversed.
                            If bindinglist(u).AccountType = mSystemVariables.PL_NameVendors Then
                                processVendorrReverse(bindinglist(u).ID, bindinglist(u).JournalID, bindinglist(u).AccountName, bindinglist(u).Currency, bindinglist(u).ExchangeRate, bindinglist(u).Date, blnIsForeignBank)
                            ElseIf bindinglist(u).AccountType = mSystemVariables.PL_NameCustomer Then
                                processCustomerReverse(bindinglist(u).ID, bindinglist(u).JournalID, bindinglist(u).AccountName, bindinglist(u).Currency, bindinglist(u).ExchangeRate, bindinglist(u).Date, blnIsForeignBank)
                            ElseIf bindinglist(u).AccountType = "General Ledger" Then
                                processGLReverse(bindinglist(u).ID, bindinglist(u).JournalID, bindinglist(u).AccountName, bindinglist(u).Currency, bindinglist(u).ExchangeRate, bindinglist(u).Date, blnIsForeignBank)
                            End If
                        End If
                    Next

                    ' The screen reset matches the one in the Delete branch: clear the number flag
                    ' and comment, hide the customer exchange controls, restore labels, re-enable
                    ' Record, then call NewProcessing.
                    blnIsUpdatedDocNumber = False
                    txtComment1.Text = ""
                    lblCustExchange.Label = "Exchange:"
                    lblCustExchange.Visibility = Windows.Visibility.Hidden
                    nudCustExchange.Visibility = Windows.Visibility.Hidden
                    cmdCustExchange.Visibility = Windows.Visibility.Hidden
                    ' MinValue and MaxValue are both set to 1 before Value, so the assigned rate
                    ' of 1 is always within range.
                    nudCustExchange.MinValue = 1
                    nudCustExchange.MaxValue = 1
                    nudCustExchange.Value = 1
                    lblTotalAmt.Label = "Total:"
                    btnRecord.IsEnabled = True
                    NewProcessing(False, True, Nothing, False)
                End If
            End If
        ElseIf btnReverse.Header = "Delete" Then
            ' Delete removes header, detail and allocation rows keyed by txtSourceDoc.Text in one
            ' transaction; no journals are reversed, and a key that matches no rows is not treated
            ' as an error.
            Dim tranDelete As SqlClient.SqlTransaction = Nothing
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If
                tranDelete = mSystemVariables.cn.BeginTransaction
                Dim cmdDeleteHeader As New SqlClient.SqlCommand("Delete from tblBankManagerBatch where strBMDocID = @SQBMDocID", mSystemVariables.cn, tranDelete)
                cmdDeleteHeader.Parameters.AddWithValue("@SQBMDocID", txtSourceDoc.Text)
                cmdDeleteHeader.ExecuteNonQuery()
                Dim cmDeleteDetail As New SqlClient.SqlCommand("Delete from tblBankManagerBatchDT where strBMDocID = @SQBMDocID", mSystemVariables.cn, tranDelete)
                cmDeleteDetail.Parameters.AddWithValue("@SQBMDocID", txtSourceDoc.Text)
                cmDeleteDetail.ExecuteNonQuery()
                Dim cmdAllocation As New SqlClient.SqlCommand("Delete from  tblBankManagerAllocations where strBMDocID = @SQBMDocID", mSystemVariables.cn, tranDelete)
                cmdAllocation.Parameters.AddWithValue("@SQBMDocID", txtSourceDoc.Text)
                cmdAllocation.ExecuteNonQuery()
                ' The screen is reset only after the commit succeeds; on any failure the Catch
                ' shows the error and the screen keeps its contents.
                tranDelete.Commit()

                blnIsUpdatedDocNumber = False
                txtComment1.Text = ""
                lblCustExchange.Label = "Exchange:"
                lblCustExchange.Visibility = Windows.Visibility.Hidden
                nudCustExchange.Visibility = Windows.Visibility.Hidden
                cmdCustExchange.Visibility = Windows.Visibility.Hidden
                nudCustExchange.MinValue = 1
                nudCustExchange.MaxValue = 1
                nudCustExchange.Value = 1
                lblTotalAmt.Label = "Total:"
                btnRecord.IsEnabled = True
                NewProcessing(False, True, Nothing, False)
            Catch ex As Exception
                Try
                    If tranDelete IsNot Nothing Then
                        tranDelete.Rollback()
                    End If
                Catch ex2 As Exception

                End Try
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Finally
                Try
                    If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try
            End Try


        End If
    End Sub

    ''' <summary>
    ''' Works in two phases: a read-only check that finds the customer receipt and refuses unsafe
    ''' cases, then one transaction that reverses and deletes it. customerNumber is matched against
    ''' strCustName in every query.
    ''' </summary>
    Private Sub processCustomerReverse(ByVal lineNo As Long, ByVal journalID As Long, ByVal customerNumber As String, ByVal strCustCurrencyCode As String, ByVal decCustExchange As Decimal, ByVal transactionDate As Date, ByVal blnBankIsForeign As Boolean)
        Dim lngCustPayID As Long = 0

        'Check if bank manager transaction journal ID exists and get allocation number
        Try
            If Not mSystemVariables.cn.State = ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            Dim cmdCustPay As SqlClient.SqlCommand
            ' A journalID of 0 means the line has no posted receipt, so nothing is reversed here.
            If journalID <> 0 Then
                cmdCustPay = New SqlClient.SqlCommand("Select lngCustPayID from tblCustPay where dteJournalDate = @SQJournalDate and lngJourID = @SQJourID and strCustName = @SQCustName", mSystemVariables.cn)
                cmdCustPay.Parameters.AddWithValue("@SQJourID", journalID)
                cmdCustPay.Parameters.AddWithValue("@SQJournalDate", transactionDate)
                cmdCustPay.Parameters.AddWithValue("@SQCustName", customerNumber)
                ' When no receipt matches, ExecuteScalar returns Nothing, which converts to 0 in a
                ' Long and ends the routine at the check below.
                lngCustPayID = cmdCustPay.ExecuteScalar
            Else
                'There is nothing much to reverse, just delete in bank manager
                Exit Sub
            End If
            If lngCustPayID = 0 Then Exit Sub

            'Check if transaction has unreversed allocations to other payments
            If nudDeposit.Value <> 0 Then
                cmdCustPay = New SqlClient.SqlCommand("SELECT lngJourID FROM tblCustPay WHERE lngCustPayID IN (SELECT lngCustPayID FROM tblCustTransDT WHERE lngCustPayID <> @SQPayID AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE lngCustPayID = @SQPayID AND bitReversed = 0 AND intTransType = 1)  AND bitReversed = 0) AND bitReversed = 0 AND bitReversal = 0", mSystemVariables.cn)
                cmdCustPay.Parameters.AddWithValue("@SQPayID", lngCustPayID)
                Using dtrPayment As SqlClient.SqlDataReader = cmdCustPay.ExecuteReader
                    If dtrPayment.HasRows Then
                        Dim lngOtherJournal As Long
                        dtrPayment.Read()
                        lngOtherJournal = CLng(dtrPayment(0))
                        ' Throwing inside the Using still disposes the reader; the Catch below
                        ' shows the message and exits, so nothing has been changed yet.
                        Throw New InvalidUserOperationException("This transaction contains deposit amounts that have been allocated on other receipt transactions. Please reverse all receipt documents attached to this deposit and then reverse the transaction. Journal Number: " & lngOtherJournal)
                    End If
                    dtrPayment.Close()
                End Using
            End If
            cmdCustPay = New SqlClient.SqlCommand("SELECT bitFromInvPaymt FROM tblCustPay WHERE lngCustPayID = @SQPayID", mSystemVariables.cn)
            cmdCustPay.Parameters.AddWithValue("@SQPayID", lngCustPayID)
            ' The scalar bitFromInvPaymt is used as a Boolean; a receipt flagged as coming from an
            ' invoice payment is refused.
            If cmdCustPay.ExecuteScalar Then
                Throw New InvalidUserOperationException("This transaction originated from an invoice receipt and therefore cannot be reversed using receipts. Please go to the original invoice document and adjust the invoice to an on account payment method to reverse this receipt.")
            End If

        Catch ex As Exception
            ' Every validation error is shown and ends the routine before the transaction phase
            ' starts.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Exit Sub
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

        Dim tran As SqlClient.SqlTransaction = Nothing

        'Open connection as all database call will be made during the process'
        Try
            If Not mSystemVariables.cn.State = ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' From here on every command, the GL reversal and the line removal share tran, so an
            ' exception rolls all of them back together.
            tran = mSystemVariables.cn.BeginTransaction()

            Dim cmdTransaction As SqlClient.SqlCommand
            Dim lngJournalID As Long = 0

            If True Then
                'Get journal ID
                cmdTransaction = New SqlClient.SqlCommand("SELECT lngJourID FROM tblCustPay WHERE lngCustPayID = @SQPayID", mSystemVariables.cn, tran)
                cmdTransaction.Parameters.AddWithValue("@SQPayID", lngCustPayID)
                ' The journal number is read again from tblCustPay for the found receipt rather
                ' than taken from the journalID argument; CLng throws if the row has gone, which
                ' rolls back.
                lngJournalID = CLng(cmdTransaction.ExecuteScalar)

                'Get GL entry object and reverse it
                Dim clGLEntryRev As New clGLEntry(tran, transactionDate, strCustCurrencyCode, decCustExchange, False) With {.CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales, .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Receipts, .BankReconType = clGLEntry.BankReconTransModuleTypes.Customer, .CustVendGenInvID = customerNumber, .EntryType = clGLEntry.JournalEntryType.aecjet_Receipts, .PayType = clGLEntry.JournalEntryPayType.InvoicePayment, .Comment = "Correcting J" & lngJournalID, .Source = txtSourceDoc.Text}
                ' The reversal is loaded from the original journal number and committed through
                ' uCommit before the receipt rows are deleted, all within tran.
                clGLEntryRev.LoadReversalEntryIntoObject(lngJournalID, False, False, Nothing, blnBankIsForeign, False, False)
                clGLEntryRev.uCommit(True, False, False, 0)

                'Delete receipt details
                cmdTransaction = New SqlClient.SqlCommand("DELETE FROM tblCustTransDT WHERE lngCustPayID = @SQPayID", mSystemVariables.cn, tran)
                cmdTransaction.Parameters.AddWithValue("@SQPayID", lngCustPayID)
                cmdTransaction.ExecuteNonQuery()

                'Delete receipt header
                cmdTransaction = New SqlClient.SqlCommand("DELETE FROM tblCustPay WHERE lngCustPayID = @SQPayID", mSystemVariables.cn, tran)
                cmdTransaction.Parameters.AddWithValue("@SQPayID", lngCustPayID)
                cmdTransaction.ExecuteNonQuery()

                'Delete tax entries
                cmdTransaction = New SqlClient.SqlCommand("DELETE FROM tblTax WHERE dteJournalDate = @SQDate AND lngJournalID = @SQJourID AND strInvOrPayID = @SQPayID", mSystemVariables.cn, tran)
                cmdTransaction.Parameters.AddWithValue("@SQDate", transactionDate)
                cmdTransaction.Parameters.AddWithValue("@SQJourID", lngJournalID)
                ' strInvOrPayID is compared as text, so the numeric receipt ID is passed as a
                ' string.
                cmdTransaction.Parameters.AddWithValue("@SQPayID", CStr(lngCustPayID))
                cmdTransaction.ExecuteNonQuery()
            End If


            'Update Balance due
            cmdTransaction = New SqlClient.SqlCommand("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans " & _
                                "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = tblCustomers.strCustName " & _
                                   "AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) " & _
                                   "OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), " & _
                              "decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), " & _
                              "decBalDueF = (SELECT ISNULL(SUM(tblCustTransDT.decAmountF),0) FROM tblCustTrans " & _
                                "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = tblCustomers.strCustName " & _
                                "AND tblCustTransDT.bitReversed = 0 AND (tblCustTrans.strOrdDocID IS NULL OR (tblCustTrans.strInvDocID IS NOT NULL AND tblCustTrans.strOrdDocID IS NOT NULL) " & _
                                "OR (tblCustTrans.strOrdDocID IS NOT NULL AND tblCustTransDT.lngCustPayID IS NOT NULL))), " & _
                              "decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDoc WHERE strCustName = tblCustomers.strCustName AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), dteUpdated = GetDate() WHERE strCustName = @SQCustName", mSystemVariables.cn, tran)
            cmdTransaction.Parameters.Clear()
            cmdTransaction.Parameters.AddWithValue("@SQCustName", customerNumber)
            ' dteCurrentYearBegan bounds both YTD sums, so invoices dated before it are excluded.
            cmdTransaction.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
            cmdTransaction.ExecuteNonQuery()

            ' Two passes re-derive bitSettled across all customer transactions. For example,
            ' details of +100 and −100 net to 0 and are marked settled; after the −100 receipt
            ' detail is deleted, the sum of 100 clears the flag. Transactions with no unreversed
            ' details are left untouched by both passes.
            Dim cmdSettled As New SqlClient.SqlCommand("UPDATE tblCustTrans SET bitSettled = 1 WHERE bitSettled = 0 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", mSystemVariables.cn, tran)
            cmdSettled.ExecuteNonQuery()
            cmdSettled = New SqlClient.SqlCommand("UPDATE tblCustTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 GROUP BY lngCustTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", mSystemVariables.cn, tran)
            cmdSettled.ExecuteNonQuery()

            'Delete detail from bank manager screen.
            RemoveBankManagerByLine(lineNo, txtSourceDoc.Text, mSystemVariables.cn, tran)

            ' The count runs inside tran, so it already sees the line just removed.
            Dim cmdLinesLeft As New SqlClient.SqlCommand("Select Count(*) from tblBankManagerBatchDT where strBMDocID = @SQBMDocID", mSystemVariables.cn, tran)
            cmdLinesLeft.Parameters.AddWithValue("@SQBMDocID", txtSourceDoc.Text)
            Dim lngLinesLeft As Long = Convert.ToInt64(cmdLinesLeft.ExecuteScalar)

            ' The commit happens before the document cleanup, which runs through DAL on its own
            ' connection string. A failure there is shown, but the reversal stays committed.
            tran.Commit()

            ' Zero remaining lines means the batch is empty, so every document record returned by
            ' a search on this document number is deleted.
            If lngLinesLeft = 0 Then
                'Delete the document associated in tblDocuments
                Dim c1dalInst As New DAL(mSysVariables.PL_CurrentConnectionString)
                Dim clDocument As New Document
                clDocument.strDocumentNumber = txtSourceDoc.Text
                Dim items = c1dalInst.Documents_Search(clDocument)
                For Each item In items
                    ' lngDocumentID is nullable; .Value throws if a returned item has no ID.
                    c1dalInst.Documents_Delete(item.lngDocumentID.Value)
                Next
            End If


        Catch ex As Exception
            Try
                If tran IsNot Nothing Then
                    tran.Rollback()
                End If
            Catch ex2 As Exception

            End Try
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same two phases as the customer routine for general-ledger lines. The check
    ''' finds the cash-book journal document by date and journal number, and the transaction
    ''' reverses the journal and deletes that document, its details and its tax rows.
    ''' </summary>
    Private Sub processGLReverse(ByVal lineNo As Long, ByVal journalID As Long, ByVal GLNumber As String, ByVal strGLCurrencyCode As String, ByVal decGLExchange As Decimal, ByVal transactionDate As Date, ByVal blnBankIsForeign As Boolean)
        Dim strGLDocID As String = 0

        Try
            If Not mSystemVariables.cn.State = ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            Dim cmdGLEntry As SqlClient.SqlCommand
            If journalID <> 0 Then
                cmdGLEntry = New SqlClient.SqlCommand("Select strJEDocID from tblJournalEntryDocCB where dteJournalDate = @SQJournalDate and lngJourID = @SQJourID", mSystemVariables.cn)
                cmdGLEntry.Parameters.AddWithValue("@SQJourID", journalID)
                cmdGLEntry.Parameters.AddWithValue("@SQJournalDate", transactionDate)
                ' A missing row leaves strGLDocID as Nothing, which the blank check below catches
                ' to end the routine.
                strGLDocID = cmdGLEntry.ExecuteScalar
            Else
                'There is nothing much to reverse, just delete in bank manager
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(strGLDocID) Then Exit Sub

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Exit Sub
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

        'Open connection as all database call will be made during the process'
        Dim tran As SqlClient.SqlTransaction = Nothing
        Try
            If Not mSystemVariables.cn.State = ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            tran = mSystemVariables.cn.BeginTransaction()

            Dim cmdTransaction As SqlClient.SqlCommand
            ' Unlike the customer routine, the journal number comes straight from the journalID
            ' argument rather than being read again.
            Dim lngJournalID As Long = journalID

            'Get GL entry object and reverse it
            Dim clGLEntryRev As New clGLEntry(tran, transactionDate, strGLCurrencyCode, decGLExchange, True) With {.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal, .CustVendGenInvID = "0", .EntryType = clGLEntry.JournalEntryType.aecjet_ReceiptPaymentJournal, .PayType = clGLEntry.JournalEntryPayType.Unclassifed, .Comment = "Correcting J" & lngJournalID, .Source = txtSourceDoc.Text}
            clGLEntryRev.LoadReversalEntryIntoObject(lngJournalID, False, False, Nothing, blnBankIsForeign, False, False)
            clGLEntryRev.uCommit(True, False, False, 0)

            'Delete GL header entries
            cmdTransaction = New SqlClient.SqlCommand("DELETE FROM tblJournalEntryDocCB WHERE strJEDocID = @SQJEDocID", mSystemVariables.cn, tran)
            cmdTransaction.Parameters.AddWithValue("@SQJEDocID", strGLDocID)
            cmdTransaction.ExecuteNonQuery()
            cmdTransaction = New SqlClient.SqlCommand("DELETE FROM tblJournalEntryDocCBDT WHERE strJEDocID = @SQJEDocID", mSystemVariables.cn, tran)
            cmdTransaction.Parameters.AddWithValue("@SQJEDocID", strGLDocID)
            cmdTransaction.ExecuteNonQuery()

            'Delete tax entries
            cmdTransaction = New SqlClient.SqlCommand("DELETE FROM tblTax WHERE dteJournalDate = @SQDate AND lngJournalID = @SQJourID AND strInvOrPayID = @SQJEDocID", mSystemVariables.cn, tran)
            cmdTransaction.Parameters.AddWithValue("@SQDate", transactionDate)
            cmdTransaction.Parameters.AddWithValue("@SQJourID", lngJournalID)
            cmdTransaction.Parameters.AddWithValue("@SQJEDocID", strGLDocID)
            cmdTransaction.ExecuteNonQuery()

            'Delete details from bank manager screen.
            RemoveBankManagerByLine(lineNo, txtSourceDoc.Text, mSystemVariables.cn, tran)

            ' As in the customer routine, the remaining-line count sees the removal made in tran,
            ' and an empty batch later has its document records deleted outside the transaction.
            Dim cmdLinesLeft As New SqlClient.SqlCommand("Select Count(*) from tblBankManagerBatchDT where strBMDocID = @SQBMDocID", mSystemVariables.cn, tran)
            cmdLinesLeft.Parameters.AddWithValue("@SQBMDocID", txtSourceDoc.Text)
            Dim lngLinesLeft As Long = Convert.ToInt64(cmdLinesLeft.ExecuteScalar)

            ' After this commit, only the document cleanup remains; a failure there is shown,
            ' while the journal reversal and the deletions stay committed.
            tran.Commit()

            If lngLinesLeft = 0 Then
                'Delete the document associated in tblDocuments
                Dim c1dalInst As New DAL(mSysVariables.PL_CurrentConnectionString)
                Dim clDocument As New Document
                clDocument.strDocumentNumber = txtSourceDoc.Text
                Dim items = c1dalInst.Documents_Search(clDocument)
                For Each item In items
                    c1dalInst.Documents_Delete(item.lngDocumentID.Value)
                Next
            End If


        Catch ex As Exception
            Try
                If tran IsNot Nothing Then
                    tran.Rollback()
                End If
            Catch ex2 As Exception

            End Try
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try


    End Sub
End Class
End Namespace
