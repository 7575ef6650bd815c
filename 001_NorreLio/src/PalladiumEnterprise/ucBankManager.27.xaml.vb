' This code reverses a vendor payment posted from a bank manager batch line, validates a line's
' allocated total against its amount, and opens a tax-line dialog for line tax and for withholding
' tax. processVendorrReverse runs in two phases: a read-only lookup and check, then one
' transaction that posts a reversing GL entry, deletes the payment rows, recalculates vendor
' balances and settlement flags, and calls RemoveBankManagerByLine inside that same transaction.
' Every method that touches the database opens the shared mSystemVariables.cn if it is not open
' and closes it again in its Finally block. Both tax handlers fill the dialog's flex grid from a
' clTaxLine and read column 6 back from row i + 1. That index matches the added rows only if the
' dialog grid already holds one row before the first Add.
Imports Palladium.DAL
Imports NorreLio.Palladium.Common
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports DevExpress.Xpf
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Layout
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Ribbon


Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

#Region " Local variables "

    'this is used to determine if we delete all allocations on clicking of a tax line amount / update all amounts

#End Region

#Region "Process Reverse"

    ''' <summary>
    ''' Returns without doing anything when journalID is zero or no payment matches the journal
    ''' date, journal ID and vendor name. Errors in either phase go to the error dialog and are not
    ''' rethrown, so the caller cannot tell whether the reversal happened.
    ''' </summary>
    Private Sub processVendorrReverse(lineNo As Long, journalID As Long, vendorNumber As String, strVendCurrencyCode As String, decVendExchange As Decimal, transactionDate As Date, blnBankIsForeign As Boolean)
        'this will reverse the payment journal associated to the invoice batch
        Dim lngPayID As Long = 0

        Dim trans As SqlTransaction
        Try
            If mSystemVariables.cn.State = ConnectionState.Open = False Then
                mSystemVariables.cn.Open()
            End If
            ' A Long used as a condition is True for any nonzero value, so only a zero journal ID
            ' takes the early exit.
            If journalID Then
                Dim cmdFind As New SqlCommand("Select lngVendPayID from tblVendPay where dteJournalDate = @SQJournalDate and lngJourID = @SQJourID and strVendName = @SQVendName", mSystemVariables.cn)
                cmdFind.Parameters.AddWithValue("@SQJourID", journalID)
                cmdFind.Parameters.AddWithValue("@SQJournalDate", transactionDate)
                cmdFind.Parameters.AddWithValue("@SQVendName", vendorNumber)
                ' When no row matches, ExecuteScalar returns Nothing, which converts to 0 and is
                ' caught by the check below.
                lngPayID = cmdFind.ExecuteScalar()
            Else
                Exit Sub
            End If


            If lngPayID = 0 Then
                Exit Sub
            End If
            Dim cmd As New SqlCommand("SELECT bitFromInvPaymt FROM tblVendPay WHERE lngVendPayID = @SQPayID", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQPayID", lngPayID)
            ' Throwing here sends the message through the Catch to the error dialog, and the
            ' method stops before any write is made.
            If CBool(cmd.ExecuteScalar) = True Then
                Throw New Settings.InvalidUserOperationException("This transaction originated from an invoice payment and therefore cannot be reversed using payments. Please go to the original invoice document and adjust the invoice to an on account payment method to reverse this payment.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            ' The Finally block still runs after this exit, so the connection is closed before
            ' returning.
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' Reset so the Catch below can tell whether a transaction was started before the failure.
        trans = Nothing
        Try
            If mSystemVariables.cn.State = ConnectionState.Open = False Then
                mSystemVariables.cn.Open()
            End If

            ' Every command from here on carries trans, so the reversal entry, the deletes, the
            ' balance recalculation and the line removal commit or roll back together.
            trans = mSystemVariables.cn.BeginTransaction
            Dim lngJournalID As Long = 0
            Dim cmdJourFind As New SqlCommand("SELECT lngJourID FROM tblVendPay WHERE lngVendPayID = @SQPayID", mSystemVariables.cn, trans)
            cmdJourFind.Parameters.AddWithValue("@SQPayID", lngPayID)
            ' Read back from the payment row found above. Because the lookup filtered on
            ' journalID, this matches it, and it is the value used for the reversal entry, its
            ' comment and the tax delete.
            lngJournalID = CLng(cmdJourFind.ExecuteScalar())


            'insert reversal of cash and receipts
            Dim loEntry As clGLEntry = New clGLEntry(trans, transactionDate, strVendCurrencyCode, decVendExchange, False)
            loEntry.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases
            loEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Payments
            loEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor
            loEntry.CustVendGenInvID = vendorNumber
            loEntry.EntryType = clGLEntry.JournalEntryType.aecjet_Payments
            loEntry.PayType = clGLEntry.JournalEntryPayType.InvoicePayment
            loEntry.Comment = "Correcting J" & lngJournalID
            loEntry.Source = txtSourceDoc.Text
            ' The reversing entry is loaded from the original journal and committed within this
            ' transaction, before the payment rows are deleted.
            loEntry.LoadReversalEntryIntoObject(lngJournalID, False, False, Nothing, blnBankIsForeign, False, False)
            loEntry.uCommit(True, False, False, 0)

            ' Detail rows tied to this payment are removed first, so the balance sums below no
            ' longer count them.
            Dim cmdCT As New SqlCommand("DELETE FROM tblVendTransDT WHERE lngVendPayID = @SQPayID", mSystemVariables.cn, trans)
            cmdCT.Parameters.AddWithValue("@SQPayID", lngPayID)
            cmdCT.ExecuteNonQuery()

            'Remove vendor payment
            Dim cmdPayments As New SqlCommand("DELETE FROM tblVendPay WHERE lngVendPayID = @SQPayID", mSystemVariables.cn, trans)
            cmdPayments.Parameters.AddWithValue("@SQPayID", lngPayID)
            cmdPayments.ExecuteNonQuery()

            'Remove vendor tax entry
            Dim cmdTax As New SqlCommand("DELETE FROM tblTax WHERE dteJournalDate = @SQDate AND lngJournalID = @SQJourID AND strInvOrPayID = @SQPayID", mSystemVariables.cn, trans)
            cmdTax.Parameters.AddWithValue("@SQDate", transactionDate)
            cmdTax.Parameters.AddWithValue("@SQJourID", lngJournalID)
            ' strInvOrPayID is compared as text, so payment 512 is matched as "512".
            cmdTax.Parameters.AddWithValue("@SQPayID", CStr(lngPayID))
            cmdTax.ExecuteNonQuery()

            'Update Vendor balance due
            Dim cmdVendBalDue As New SqlCommand("UPDATE tblVendors SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), decBalDueF = (SELECT ISNULL(SUM(tblVendTransDT.decAmountF),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts), dteLastUpdated = GetDate() WHERE strVendName = @SQVendor", mSystemVariables.cn, trans)
            cmdVendBalDue.Parameters.AddWithValue("@SQVendor", vendorNumber)
            cmdVendBalDue.Parameters.AddWithValue("@SQCurrentYrStarts", Settings.mSysVariables.dteCurrentYearBegan)
            cmdVendBalDue.ExecuteNonQuery()

            'Update Vendor Bill status
            Dim cmdSettlement As New SqlCommand("UPDATE tblVendTrans SET bitSettled = 1 WHERE bitSettled = 0 AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE bitReversed = 0 GROUP BY lngVendTrID HAVING SUM(decAmount) = 0 AND SUM(decAmountF) = 0)", mSystemVariables.cn, trans)
            cmdSettlement.ExecuteNonQuery()
            cmdSettlement = New SqlCommand("UPDATE tblVendTrans SET bitSettled = 0 WHERE bitSettled = 1 AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE bitReversed = 0 GROUP BY lngVendTrID HAVING SUM(decAmount) <> 0 OR SUM(decAmountF) <> 0)", mSystemVariables.cn, trans)
            cmdSettlement.ExecuteNonQuery()


            ' Runs on the same connection and transaction, so the removal of the batch line rolls
            ' back with the reversal if anything later fails.
            RemoveBankManagerByLine(lineNo, txtSourceDoc.Text, mSystemVariables.cn, trans)

            ' Counted inside the transaction after the removal, so the deleted line is not
            ' counted.
            Dim cmdLinesLeft As New SqlCommand("Select Count(*) from tblBankManagerBatchDT where strBMDocID = @SQBMDocID", mSystemVariables.cn, trans)
            cmdLinesLeft.Parameters.AddWithValue("@SQBMDocID", txtSourceDoc.Text)
            Dim lngLinesLeft As Long = Convert.ToInt64(cmdLinesLeft.ExecuteScalar)

            ' Committed before the document cleanup, which goes through a separate DAL object
            ' built from a connection string and is outside this transaction. If the cleanup
            ' fails, the Catch's rollback on a committed transaction throws and is swallowed, the
            ' error is shown, and the reversal stays committed.
            trans.Commit()

            If lngLinesLeft = 0 Then
                'Remove Document
                Dim objDAL As Global.Palladium.DAL.DAL = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
                Dim doc As New Global.Palladium.DAL.Document
                doc.strDocumentNumber = txtSourceDoc.Text
                Dim lstDocs As List(Of Global.Palladium.DAL.Document) = objDAL.Documents_Search(doc)
                ' Every document the search returns for this number is deleted.
                For Each d As Global.Palladium.DAL.Document In lstDocs
                    objDAL.Documents_Delete(d.lngDocumentID)
                Next
            End If
        Catch ex As Exception
            Try
                ' Wrapped so a failing rollback does not hide the original error shown next.
                If trans IsNot Nothing Then trans.Rollback()
            Catch : End Try
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Takes the caller's connection and transaction so its deletes join that transaction; it never
    ''' opens, commits or closes them. Deletes one detail line and its allocations. If that leaves
    ''' the document with no detail lines, it also deletes the batch header, its project rows and
    ''' any allocations still filed under the document.
    ''' </summary>
    Public Sub RemoveBankManagerByLine(lineNo As Long, docNumber As String, cnn As SqlClient.SqlConnection, transs As SqlTransaction)

        Dim cmd As New SqlCommand("Delete from tblBankManagerBatchDT where strBMDocID = @SQBMDocID and intLineNo = @SQBMLineNo ", cnn, transs)
        cmd.Parameters.AddWithValue("@SQBMDocID", docNumber)
        cmd.Parameters.AddWithValue("@SQBMLineNo", lineNo)
        cmd.ExecuteNonQuery()

        Dim cmd1 As New SqlCommand("Delete from  tblBankManagerAllocations where strBMDocID = @SQBMDocID  and lngBatchDTLineNo = @SQBMLineNo", cnn, transs)
        cmd1.Parameters.AddWithValue("@SQBMDocID", docNumber)
        cmd1.Parameters.AddWithValue("@SQBMLineNo", lineNo)
        cmd1.ExecuteNonQuery()

        Dim cmd2 As New SqlCommand("Select Count(*) from tblBankManagerBatchDT where strBMDocID = @SQBMDocID", cnn, transs)
        cmd2.Parameters.AddWithValue("@SQBMDocID", docNumber)

        Dim intLineCount As Long = Convert.ToInt64(cmd2.ExecuteScalar)
        If intLineCount = 0 Then

            Dim cmdxx As New SqlCommand("Delete from tblBankManagerBatch where strBMDocID = @SQBMDocID", cnn, transs)
            cmdxx.Parameters.AddWithValue("@SQBMDocID", docNumber)
            cmdxx.ExecuteNonQuery()

            Dim cmdxx1 As New SqlCommand("Delete from tblBankManagerBatchDTPrj where strBMDocID =  @SQBMDocID", cnn, transs)
            cmdxx1.Parameters.AddWithValue("@SQBMDocID", docNumber)
            cmdxx1.ExecuteNonQuery()

            ' Clears allocations for the whole document, including any whose line number did not
            ' match a deleted line.
            Dim cmdxx2 As New SqlCommand("Delete from  tblBankManagerAllocations where strBMDocID = @SQBMDocID", cnn, transs)
            cmdxx2.Parameters.AddWithValue("@SQBMDocID", docNumber)
            cmdxx2.ExecuteNonQuery()
        End If

    End Sub
#End Region


    ''' <summary>
    ''' Allocations belong to the line when their DTID equals the line ID. The check fails only when
    ''' the absolute line amount at the bank rate is less than the allocated total at the line's
    ''' customer rate. For example, 100 at rate 1 against allocations of 60 and 50 at rate 1 gives
    ''' 100 &lt; 110, so a message is shown and False is returned. Under-allocation passes, and a
    ''' line with no allocations sums to 0 and passes.
    ''' </summary>
    Private Function ValidateAllocationTotal(bmRow As BMSetup, lstSelectedAllocationsRows As BindingList(Of BMAllocations)) As Boolean


        Try
            Dim Query1 = lstSelectedAllocationsRows.AsEnumerable().Where(Function(p) p.DTID = bmRow.ID)
            Dim AllocationTotal As Object = Query1.Sum(Function(p) CDec(p.ReceiptAmount))

            If Math.Abs(bmRow.Amount * nudBankExchange.Value) < AllocationTotal * bmRow.CustExchange Then

                Dim strValidateMsg = "A receipt value was entered on line " & bmRow.ID & " but does not match the allocated receipts. Please correct the amount."
                ' Only customer and vendor lines are rejected; Case Else returns True, so other
                ' account types pass even when the amounts differ.
                Select Case bmRow.AccountType

                    Case mSystemVariables.PL_NameCustomer
                        strValidateMsg = "A receipt value was entered on line " & bmRow.ID & " but does not match the allocated receipts. Please correct the amount."
                    Case mSystemVariables.PL_NameVendors
                        strValidateMsg = "A payment value was entered on line " & bmRow.ID & " but does not match the allocated payments. Please correct the amount."
                    Case Else
                        Return True
                End Select

                System.Windows.MessageBox.Show(strValidateMsg, System.Windows.Forms.Application.ProductName,
                                               System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                Return False
            End If
            Return True


        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Opens the tax dialog for the focused grid line, filled from that line's own tax object. On
    ''' OK the entered amounts are written back into the same object. If it reports the line as
    ''' valid, the row's Amount, Tax and Total are replaced with its subtotal, total tax and total.
    ''' </summary>
    Private Sub btnTax_DefaultButtonClick(sender As System.Object, e As System.Windows.RoutedEventArgs)

        Dim bmRow As BMSetup = gcBankManager.CurrentItem

        Dim oForm As New frmTaxLine(1)

        Dim oTaxLine As Tax.clTaxLine = bmRow.TaxObject
        For i = 0 To oTaxLine.Count - 1
            ' Columns 0 to 6 hold name, status, rate, included, item exempt, source exempt and tax
            ' amount; only column 6 is read back after the dialog.
            Dim rw As C1.Win.C1FlexGrid.Row = oForm.flxTaxLine.Rows.Add

            rw.Item(0) = oTaxLine.DetailLine(i).DefinitionName
            Select Case oTaxLine.DetailLine(i).Status
                Case Tax.modTxFunctions.PL_TaxStatus.pltStatusExempt
                    rw.Item(1) = "Exempt"
                Case Tax.modTxFunctions.PL_TaxStatus.pltStatusNonTaxable
                    rw.Item(1) = "Non Taxable"
                Case Tax.modTxFunctions.PL_TaxStatus.pltStatusTaxable
                    rw.Item(1) = "Taxable"
            End Select
            rw.Item(2) = oTaxLine.DetailLine(i).Rate
            rw.Item(3) = oTaxLine.DetailLine(i).Included
            rw.Item(4) = oTaxLine.DetailLine(i).ItemIsExempt
            rw.Item(5) = oTaxLine.DetailLine(i).SourceIsExempt
            rw.Item(6) = oTaxLine.DetailLine(i).ReturnTaxAmount
        Next

        If oForm.ShowDialog(frmBankManager) = System.Windows.Forms.DialogResult.OK Then
            'the tax has been set from the user
            For i = 0 To oTaxLine.Count - 1
                ' Read from row i + 1, one past the index of the matching added row.
                oTaxLine.DetailLine(i).EnterTaxAmount = CDec(oForm.flxTaxLine.Item(i + 1, 6))
            Next
            'set the correct value in the grid cell
            If oTaxLine.LineNotValid = False Then
                ' The begin and end calls bracket all three cell writes, so the grid handles them
                ' as one data update.
                gcBankManager.BeginDataUpdate()
                gcBankManager.SetFocusedRowCellValue("Amount", oTaxLine.ReturnSubTotal)
                gcBankManager.SetFocusedRowCellValue("Tax", oTaxLine.ReturnTotalTax)
                gcBankManager.SetFocusedRowCellValue("Total", oTaxLine.ReturnTotal)
                gcBankManager.EndDataUpdate()
            End If

            ' After an accepted dialog, focus moves to the column at index 12 of the grid's column
            ' collection.
            gcBankManager.CurrentColumn = gcBankManager.Columns(12)
            gcBankManager.CurrentColumn.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Builds a fresh withholding tax line for the focused bank line from the account's exemptions
    ''' and the allocation grid. On OK the result is stored on the row as a manual withholding
    ''' amount, and the totals are recalculated when that amount is nonzero. Nothing happens when
    ''' AccountName is Nothing, and account types other than vendor or customer exit at the branch
    ''' below.
    ''' </summary>
    Private Sub cmdChangeWT_DefaultButtonClick(sender As System.Object, e As System.Windows.RoutedEventArgs)

        Dim bmRow As BMSetup = gcBankManager.CurrentItem

        If bmRow.AccountName IsNot Nothing Then
            'with tax type = retention lets read the and set the tax line object
            'Retention

            Try
                If mSystemVariables.cn.State = ConnectionState.Open = False Then
                    mSystemVariables.cn.Open()
                End If
                ' Set before the dialog so the recalculation condition after OK sees it as True.
                blnFromTaxLineButton = True

                Dim oForm As New frmTaxLine(nudWithholdTaxAmt.Value)

                Dim oTaxLine As Tax.clTaxLine = Nothing

                Dim oExemptionsList As New Tax.clTaxExemptions

                Dim cmd As New SqlCommand
                cmd.Connection = mSystemVariables.cn
                Dim bmAllocation As BMAllocations = gcAllocations.CurrentItem

                If bmRow.AccountType.ToUpper = mSystemVariables.PL_NameVendors.ToUpper Then
                    cmd.CommandText = "SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName"
                    cmd.Parameters.AddWithValue("@SQVendName", bmRow.AccountName)
                    Dim oPaymentCodes As New Tax.clTaxCodes(Tax.modTxFunctions.PL_TaxType.pltPayments, mSystemVariables.cn)

                ElseIf bmRow.AccountType.ToUpper = mSystemVariables.PL_NameCustomer.ToUpper Then
                    cmd.CommandText = "SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName"
                    cmd.Parameters.AddWithValue("@SQCustName", bmRow.AccountName)
                    Dim oReceiptCodes As New Tax.clTaxCodes(Tax.modTxFunctions.PL_TaxType.pltReceipts, mSystemVariables.cn)
                Else
                    Exit Sub
                End If

                ' Every tax name found for the account is added to the exemption list passed to
                ' the new tax line.
                Using rdr As SqlDataReader = cmd.ExecuteReader
                    While rdr.Read
                        oExemptionsList.Add(CStr(rdr.Item(0)))
                    End While
                End Using

                Dim decTotalAmt As Decimal = 0
                ' Sums every row in the allocation grid's source, not only those whose DTID
                ' matches this line. For example, rows of 40 and 60 exclusive give an input amount
                ' of 100.
                For Each r As BMAllocations In gcAllocations.ItemsSource
                    decTotalAmt += r.PaymentAmtExcl
                Next

                If bmRow.AccountType.ToUpper = mSystemVariables.PL_NameVendors.ToUpper Then
                    ' Built from the tax code collections oTaxCodesPayments and oTaxCodesReceipts,
                    ' chosen by the same vendor test as above.
                    oTaxLine = New Tax.clTaxLine(oTaxCodesPayments, oExemptionsList, Nothing)
                Else
                    oTaxLine = New Tax.clTaxLine(oTaxCodesReceipts, oExemptionsList, Nothing)
                End If

                ' The code is the combo's displayed text. Marking every detail line as included
                ' makes each one apply to the summed amount.
                oTaxLine.InputTaxCode = cboWTTaxCode.DisplayText
                oTaxLine.InputLineAmount = decTotalAmt
                For i = 0 To oTaxLine.Count - 1
                    oTaxLine.DetailLine(i).Included = True
                Next

                For i = 0 To oTaxLine.Count - 1
                    Dim rw As C1.Win.C1FlexGrid.Row = oForm.flxTaxLine.Rows.Add

                    rw.Item(0) = oTaxLine.DetailLine(i).DefinitionName
                    Select Case oTaxLine.DetailLine(i).Status
                        Case Tax.modTxFunctions.PL_TaxStatus.pltStatusExempt
                            rw.Item(1) = "Exempt"
                        Case Tax.modTxFunctions.PL_TaxStatus.pltStatusNonTaxable
                            rw.Item(1) = "Non Taxable"
                        Case Tax.modTxFunctions.PL_TaxStatus.pltStatusTaxable
                            rw.Item(1) = "Taxable"
                    End Select
                    rw.Item(2) = oTaxLine.DetailLine(i).Rate
                    rw.Item(3) = oTaxLine.DetailLine(i).Included
                    rw.Item(4) = oTaxLine.DetailLine(i).ItemIsExempt
                    rw.Item(5) = oTaxLine.DetailLine(i).SourceIsExempt

                    ' A nonzero withholding amount already on screen is shown on a single detail line
                    ' instead of the computed amount.
                    If nudWithholdTaxAmt.Value <> 0 AndAlso oTaxLine.Count = 1 Then
                        rw.Item(6) = nudWithholdTaxAmt.Value
                    Else
                        rw.Item(6) = oTaxLine.DetailLine(i).ReturnTaxAmount
                    End If


                Next

                If oForm.ShowDialog(frmBankManager) = System.Windows.Forms.DialogResult.OK Then
                    'the tax has been set from the user
                    For i = 0 To oTaxLine.Count - 1
                        ' Read from row i + 1, matching the read in btnTax_DefaultButtonClick.
                        oTaxLine.DetailLine(i).EnterTaxAmount = CDec(oForm.flxTaxLine.Item(i + 1, 6))
                    Next
                    'set the correct value in the grid cell
                    If oTaxLine.LineNotValid = False Then
                        ' When the tax object reports the line as not valid, the earlier on-screen
                        ' amount is kept, yet it is still stored below as the row's manual amount.
                        nudWithholdTaxAmt.Value = oTaxLine.ReturnTotalTax
                    End If

                    bmRow.isWHTManualAmt = True
                    bmRow.WithholdingTaxCode = cboWTTaxCode.DisplayText
                    bmRow.WHTAmt = nudWithholdTaxAmt.Value

                    ' And evaluates both operands, and CalcIT runs only for a nonzero amount while
                    ' the flag is set.
                    If nudWithholdTaxAmt.Value <> 0 And blnFromTaxLineButton = True Then
                        CalcIT(True, Nothing, 0)
                    End If

                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, frmBankManager, False)
            Finally
                ' Also runs after the early Exit Sub for other account types, so the connection
                ' opened above is closed on every path.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            End Try
        End If
    End Sub

End Class
End Namespace
