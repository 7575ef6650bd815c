' Posts a work-in-progress movement for the job and work centre on the form, all inside one SQL
' transaction on the shared connection. ProcessWIP first reserves an unused document number. It
' then turns each inventory grid row's net quantity and bin picks into inventory entries, builds a
' balancing general ledger journal from those entries, and writes the header, line and bin rows.
' Column 17's row id links a grid row to its bin picks, and the grid index i links inventory
' entries back to their line. LockDownAfterRecord runs only after the commit succeeds.
Imports System.Data.SqlClient
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufacturePostWIP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Posts the WIP issue as frmManufactureJobClose posts a closed job: in one transaction the
    ''' inventory lines (part 2, location 4, issue 8, return 9, amount 11, bins per row in
    ''' listInvBinExtRowId) leave or come back to stock through clInvEntry, one journal through
    ''' clGLEntry balances the stock against the work in progress account, and the header
    ''' (tblManWIP), lines (tblManWIPCompInv) and bins (tblManWIPCompInvBin) are written as LoadWIP
    ''' reads them.
    ''' </summary>
    Private Sub ProcessWIP()
        ' Starts as Nothing so the Catch can tell whether a transaction exists to roll back.
        Dim tran As SqlTransaction = Nothing
        Try
            Dim linkedAccounts As New clLinkedAccounts(dtpDocDate.Value)
            If cn.State <> ConnectionState.Open Then cn.Open()
            tran = cn.BeginTransaction
            ' The check runs inside the transaction. The number in txtDocNumber is bumped until no
            ' tblManWIP row uses it, and every later step reads the updated text.
            Dim cmdExists As New SqlCommand("SELECT COUNT(*) FROM tblManWIP WHERE strWIPDocID = @SQDocID", cn, tran)
            cmdExists.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            Do While CInt(cmdExists.ExecuteScalar) > 0
                txtDocNumber.Text = GetNextDocNumber(1)
                cmdExists.Parameters("@SQDocID").Value = txtDocNumber.Text
            Loop

            Dim objInvEntry As New clInvEntry(tran, clInvEntry.InvEntryType.Adjustments, dtpDocDate.Value, clInvEntry.eTIMSStockType.Adjustment)
            For i As Integer = 1 To flxInventory.Rows.Count - 1
                ' Return minus issue, so a negative value takes stock out. For example, issue 5
                ' and return 0 give -5, while issue 0 and return 2 give +2.
                Dim decQty As Decimal = CDec(flxInventory(i, 9)) - CDec(flxInventory(i, 8))
                ' Rows with no part or a net of zero, such as issue 3 and return 3, add no
                ' inventory entry. They are still written as lines below.
                If Len(CStr(flxInventory(i, 2))) = 0 OrElse decQty = 0 Then Continue For
                ' The grid index i is the entry's line number, and the post amount loop matches
                ' entries on it.
                objInvEntry.Add(CStr(flxInventory(i, 2)), CStr(flxInventory(i, 4)), decQty, i)
                ' Only bin picks with a positive quantity count, and they take the sign of the
                ' net. For example, a net of -5 with a bin issue of 2 adds -2.
                For Each entry As InvBinExt In listInvBinExtRowId.Where(Function(x) x.intRowId = CInt(flxInventory(i, 17)) AndAlso x.decIssueQty > 0)
                    objInvEntry.AddBinEntries(entry.strPartNumber, entry.strLocName, Math.Sign(decQty) * entry.decIssueQty, i, entry.lngBinId)
                Next
            Next
            ' Runs before the journal is built, and the entries it holds are read below.
            objInvEntry.uCommitJournal(False, False)

            Dim GLEntry As New clGLEntry(tran, dtpDocDate.Value, mSystemVariables.PL_HomeCurrencyCode, 1, False)
            GLEntry.CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
            GLEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
            GLEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
            GLEntry.CustVendGenInvID = objInvEntry.InvTrackingID
            GLEntry.EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
            GLEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            GLEntry.Comment = "Manufacturing - Work In Progress"
            GLEntry.Source = txtDocNumber.Text
            ' What the lines credit net of what they debit is debited to work in progress.
            Dim decWIP As Decimal = 0
            For i As Integer = 0 To objInvEntry.EntriesCount - 1
                With objInvEntry(i)
                    GLEntry.AddEntry(.RevenueAccount, .AmountRevenue, .AmountRevenueIsCredit, txtDocNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                    GLEntry.AddEntry(.ExpenseAccount, .AmountExp, .AmountExpIsCredit, txtDocNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                    GLEntry.AddEntry(.VarianceAccount, .AmountVariance, .AmountVarianceIsCredit, txtDocNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                    decWIP += If(.AmountRevenueIsCredit, .AmountRevenue, -.AmountRevenue) + If(.AmountExpIsCredit, .AmountExp, -.AmountExp) + If(.AmountVarianceIsCredit, .AmountVariance, -.AmountVariance)
                    ' The asset side is journalled only when stock is integrated. Otherwise it is
                    ' left out of both the journal and decWIP.
                    If mSystemVariables.PL_NonIntegratedStock = False Then
                        GLEntry.AddEntry(.AssetAccount, .AmountAsset, .AmountAssetIsCredit, txtDocNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                        decWIP += If(.AmountAssetIsCredit, .AmountAsset, -.AmountAsset)
                    End If
                End With
            Next
            ' A positive net means the lines credited more than they debited, so work in progress
            ' is debited. For example, 70 gives a debit of 70. A net of zero adds no line.
            If decWIP <> 0 Then GLEntry.AddEntry(linkedAccounts.WorkInProgress, Math.Abs(decWIP), decWIP < 0, txtDocNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
            GLEntry.uCommit(False, False, False, 0)
            ' The journal number is kept in a form field and used both for the inventory
            ' transactions and for the header row.
            lngJournalID = GLEntry.RETURNTransJournalNumber
            objInvEntry.uCommitInvTrans(lngJournalID, PL_InvTrackingModuleTypes.Manufacturing, txtDocNumber.Text, txtJobNumber.Text)

            ' intType is always 0 here, and the system date comes from the database server.
            Dim cmd As New SqlCommand("INSERT INTO tblManWIP (strJBDocID, strWCCode, strWIPDocID, dteJournalDate, intType, dteSystemDate, strUserName, lngJourID) " &
                                      "VALUES (@SQJob, @SQWC, @SQDocID, @SQDate, 0, GETDATE(), @SQUser, @SQJour)", cn, tran)
            cmd.Parameters.AddWithValue("@SQJob", txtJobNumber.Text)
            cmd.Parameters.AddWithValue("@SQWC", cboWorkCentre.Text)
            cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
            cmd.Parameters.AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
            cmd.Parameters.AddWithValue("@SQJour", lngJournalID)
            cmd.ExecuteNonQuery()
            For i As Integer = 1 To flxInventory.Rows.Count - 1
                If Len(CStr(flxInventory(i, 2))) = 0 Then Continue For
                Dim cmdLine As New SqlCommand("INSERT INTO tblManWIPCompInv (strWIPDocID, intLineNo, strBOMNumber, strPartNumber, strDesc, strLocation, decBOMQty, decPostedQty, decPostQty, decReturnQty, decPostedAmount, decPostAmount) " &
                                              "VALUES (@SQDocID, @SQLine, @SQBOM, @SQPart, @SQDesc, @SQLoc, @SQBOMQty, @SQPosted, @SQPost, @SQReturn, @SQPostedAmt, @SQPostAmt)", cn, tran)
                cmdLine.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                ' intLineNo is the grid row index, the same value given to the inventory entries.
                cmdLine.Parameters.AddWithValue("@SQLine", i)
                cmdLine.Parameters.AddWithValue("@SQBOM", CStr(flxInventory(i, 1)))
                cmdLine.Parameters.AddWithValue("@SQPart", CStr(flxInventory(i, 2)))
                cmdLine.Parameters.AddWithValue("@SQDesc", CStr(flxInventory(i, 3)))
                cmdLine.Parameters.AddWithValue("@SQLoc", CStr(flxInventory(i, 4)))
                cmdLine.Parameters.AddWithValue("@SQBOMQty", CDec(flxInventory(i, 6)))
                cmdLine.Parameters.AddWithValue("@SQPosted", CDec(flxInventory(i, 7)))
                cmdLine.Parameters.AddWithValue("@SQPost", CDec(flxInventory(i, 8)))
                cmdLine.Parameters.AddWithValue("@SQReturn", CDec(flxInventory(i, 9)))
                cmdLine.Parameters.AddWithValue("@SQPostedAmt", CDec(flxInventory(i, 10)))
                ' The amount posted is the value the line took out of stock (or brought back) at its cost.
                Dim decPostAmt As Decimal = 0
                For k As Integer = 0 To objInvEntry.EntriesCount - 1
                    If objInvEntry(k).LineNo = i Then decPostAmt += If(objInvEntry(k).AmountAssetIsCredit, objInvEntry(k).AmountAsset, -objInvEntry(k).AmountAsset)
                Next
                cmdLine.Parameters.AddWithValue("@SQPostAmt", decPostAmt)
                cmdLine.ExecuteNonQuery()
                ' Bin quantities are stored unsigned, with the same positive-only filter as the
                ' entries above.
                For Each entry As InvBinExt In listInvBinExtRowId.Where(Function(x) x.intRowId = CInt(flxInventory(i, 17)) AndAlso x.decIssueQty > 0)
                    Dim cmdBin As New SqlCommand("INSERT INTO tblManWIPCompInvBin (strWIPDocId, intLineNo, lngBinId, decQty) VALUES (@SQDocID, @SQLine, @SQBin, @SQQty)", cn, tran)
                    cmdBin.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdBin.Parameters.AddWithValue("@SQLine", i)
                    cmdBin.Parameters.AddWithValue("@SQBin", entry.lngBinId)
                    cmdBin.Parameters.AddWithValue("@SQQty", entry.decIssueQty)
                    cmdBin.ExecuteNonQuery()
                Next
            Next
            tran.Commit()
            LockDownAfterRecord()
        Catch ex As Exception
            ' Wrapped so a failed rollback cannot replace the original error shown next.
            Try
                If tran IsNot Nothing Then tran.Rollback()
            Catch : End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' A close failure is swallowed, so it cannot throw out of the Finally.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

End Class
End Namespace
