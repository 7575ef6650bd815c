' Writes the job on the form to the database inside one SQL transaction, either as a new job or as
' an update of an open one being adjusted. ProcessJob writes the header through
' AddHeaderParameters. It then copies each grid's rows into its line table, using
' InsertResourceLines for labour and machinery. For a reversal it calls RecordReversal, which
' passes each reversed line through AddReversalLine, posts stock and a journal, and links the two
' jobs. Everything commits or rolls back together. Afterwards the adjust and reversal flags are
' cleared and LoadJob reloads the job under its document number.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs

    ''' <summary>
    ''' Records the job as the mirror of LoadJob, in one transaction: a new job under the next JB
    ''' number (tblLastIDs.lngJBNumber moves on to it), an adjusted open job in place (its lines are
    ''' written again); the header in tblManJob (status open), the bills in tblManJobByProd, the
    ''' operations in tblManJobOp and the components in tblManJobCompInv/Lab/Mach/Overhead; the
    ''' manufactured stock of its items is synced. Stock and ledger move later, when work in
    ''' progress is issued and the job is closed. A reversal (blnReversal) is recorded as a job of its
    ''' own under the next JB number, status reversed, its lines holding the quantities and values
    ''' reversed, which LoadJob takes off the job it reverses; RecordReversal moves its stock. The
    ''' job is then loaded again (locked).
    ''' </summary>
    Private Sub ProcessJob()
        Dim trTrans As SqlTransaction = Nothing
        Try
            ' A reversal's work in progress account, read before the transaction holds the connection.
            Dim linkedAccounts As clLinkedAccounts = If(blnReversal, New clLinkedAccounts(dtpDocDate.Value), Nothing)
            ' The Finally block closes this connection whether the transaction commits or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()
            trTrans = cn.BeginTransaction

            If blnAdjust And Not blnReversal Then
                ' An adjusted job clears its lines from all six child tables, and the loops below
                ' insert them again from the grids. The header row is updated in place, so its
                ' number and intType stay as they were.
                For Each strTable As String In New String() {"tblManJobByProd", "tblManJobOp", "tblManJobCompInv", "tblManJobCompLab", "tblManJobCompMach", "tblManJobCompOverhead"}
                    Dim cmdDel As New SqlCommand("DELETE FROM " & strTable & " WHERE strJBDocID = @SQJBDocID", cn, trTrans)
                    cmdDel.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                    cmdDel.ExecuteNonQuery()
                Next
                ' @SQSystemDate fills both dteSystemDate and dteRowUpdated, so the two timestamps
                ' match.
                Dim cmdUpd As New SqlCommand("UPDATE tblManJob SET dteJournalDate = @SQJournalDate, dteRequired = @SQRequired, strReference = @SQReference, strCustName = @SQCustName, strWCCode = @SQWCCode, dteSystemDate = @SQSystemDate, strUserName = @SQUserName, dteRowUpdated = @SQSystemDate WHERE strJBDocID = @SQJBDocID", cn, trTrans)
                AddHeaderParameters(cmdUpd)
                cmdUpd.ExecuteNonQuery()
            Else
                ' Reading MAX+1 and storing it back both happen inside the transaction. If
                ' tblLastIDs is empty, ISNULL makes the first number 1.
                Dim cmdNext As New SqlCommand("SELECT ISNULL(MAX(lngJBNumber), 0) + 1 FROM tblLastIDs", cn, trTrans)
                lngNextJobNumber = CLng(cmdNext.ExecuteScalar)
                ' For a reversal the document number now becomes the new job's number.
                ' lblDocInfoNumber still holds the job being reversed, which RecordReversal links
                ' to.
                txtDocNumber.Text = GetNextDocNumber()
                Dim cmdLast As New SqlCommand("UPDATE tblLastIDs SET lngJBNumber = @SQNumber", cn, trTrans)
                cmdLast.Parameters.AddWithValue("@SQNumber", lngNextJobNumber)
                cmdLast.ExecuteNonQuery()
                Dim cmdIns As New SqlCommand("INSERT INTO tblManJob (strJBDocID, dteJournalDate, dteRequired, strReference, strCustName, intType, strWCCode, dteSystemDate, strUserName, dteRowUpdated) VALUES (@SQJBDocID, @SQJournalDate, @SQRequired, @SQReference, @SQCustName, @SQType, @SQWCCode, @SQSystemDate, @SQUserName, @SQSystemDate)", cn, trTrans)
                AddHeaderParameters(cmdIns)
                ' The @SQType value is added here and not in AddHeaderParameters, because the
                ' UPDATE above leaves intType untouched.
                cmdIns.Parameters.AddWithValue("@SQType", CInt(If(blnReversal, PL_JobStatus.Reversed, PL_JobStatus.Open)))
                cmdIns.ExecuteNonQuery()
            End If

            ' Each grid loop starts at row 1, leaving row 0 out.
            For i As Integer = 1 To flxByProducts.Rows.Count - 1
                Dim cmd As New SqlCommand("INSERT INTO tblManJobByProd (strPartNumber, strJBDocID, strDesc, strLocation, decManQty, decQty, dteRevDate, strOrdDocID) VALUES (@SQPartNumber, @SQJBDocID, @SQDesc, @SQLocation, @SQManQty, @SQQty, @SQRevDate, @SQOrdDocID)", cn, trTrans)
                cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxByProducts(i, 1)))
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQDesc", CStr(flxByProducts(i, 2)))
                cmd.Parameters.AddWithValue("@SQLocation", CStr(flxByProducts(i, 4)))
                ' decManQty comes from column 8 and decQty from column 7. LoadJob reads these two
                ' back as the manufactured and base quantities.
                cmd.Parameters.AddWithValue("@SQManQty", CDec(flxByProducts(i, 8)))
                cmd.Parameters.AddWithValue("@SQQty", CDec(flxByProducts(i, 7)))
                ' A revision date that does not parse as a date is stored as NULL rather than
                ' failing the insert.
                cmd.Parameters.AddWithValue("@SQRevDate", If(IsDate(flxByProducts(i, 3)), CObj(CDate(flxByProducts(i, 3))), DBNull.Value))
                ' Column 22 holds the order document; an empty cell becomes NULL.
                cmd.Parameters.AddWithValue("@SQOrdDocID", If(flxByProducts(i, 22) Is Nothing, CObj(DBNull.Value), CStr(flxByProducts(i, 22))))
                cmd.ExecuteNonQuery()
            Next

            For i As Integer = 1 To flxWorkCentres.Rows.Count - 1
                Dim cmd As New SqlCommand("INSERT INTO tblManJobOp (strWCCode, strNotes, strJBDocID) VALUES (@SQWCCode, @SQNotes, @SQJBDocID)", cn, trTrans)
                cmd.Parameters.AddWithValue("@SQWCCode", CStr(flxWorkCentres(i, 1)))
                cmd.Parameters.AddWithValue("@SQNotes", CStr(flxWorkCentres(i, 3)))
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.ExecuteNonQuery()
            Next

            For i As Integer = 1 To flxInventory.Rows.Count - 1
                Dim cmd As New SqlCommand("INSERT INTO tblManJobCompInv (intLineNo, strPartNumber, strDesc, strLocation, decManQty, decManAmount, strBOMNumber, strJBDocID, strWCCode, decQty, decPPUnit) VALUES (@SQLineNo, @SQPartNumber, @SQDesc, @SQLocation, @SQManQty, @SQManAmount, @SQBOMNumber, @SQJBDocID, @SQWCCode, @SQQty, @SQPPUnit)", cn, trTrans)
                ' intLineNo is the grid row index, so line numbers always run 1..n in grid order.
                ' After an adjustment they are renumbered from scratch.
                cmd.Parameters.AddWithValue("@SQLineNo", i)
                cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxInventory(i, 2)))
                cmd.Parameters.AddWithValue("@SQDesc", CStr(flxInventory(i, 3)))
                cmd.Parameters.AddWithValue("@SQLocation", CStr(flxInventory(i, 4)))
                cmd.Parameters.AddWithValue("@SQManQty", CDec(flxInventory(i, 8)))
                cmd.Parameters.AddWithValue("@SQManAmount", CDec(flxInventory(i, 10)))
                ' Column 1 is the by-product the component's bill belongs to, stored as
                ' strBOMNumber.
                cmd.Parameters.AddWithValue("@SQBOMNumber", CStr(flxInventory(i, 1)))
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQWCCode", CStr(flxInventory(i, 7)))
                cmd.Parameters.AddWithValue("@SQQty", CDec(flxInventory(i, 6)))
                cmd.Parameters.AddWithValue("@SQPPUnit", CDec(flxInventory(i, 11)))
                cmd.ExecuteNonQuery()
            Next

            InsertResourceLines(trTrans, flxLabour, "INSERT INTO tblManJobCompLab (strLabCode, strJBDocID, strWCCode, strBOMNumber, intLineNo, decVariableHours, decManVariableHours, decVariableRate, decSetupHours, decSetupRate, decBreakdownHours, decBreakdownRate, decManAmount) VALUES (@SQCode, @SQJBDocID, @SQWCCode, @SQBOMNumber, @SQLineNo, @SQVH, @SQMVH, @SQVR, @SQSH, @SQSR, @SQBH, @SQBR, @SQManAmount)")
            InsertResourceLines(trTrans, flxMachinery, "INSERT INTO tblManJobCompMach (strMachCode, strJBDocID, strWCCode, strBOMNumber, intLineNo, decVariableHours, decManVariableHours, decVariableRate, decSetupHours, decSetupRate, decBreakdownHours, decBreakdownRate, decManAmount) VALUES (@SQCode, @SQJBDocID, @SQWCCode, @SQBOMNumber, @SQLineNo, @SQVH, @SQMVH, @SQVR, @SQSH, @SQSR, @SQBH, @SQBR, @SQManAmount)")

            For i As Integer = 1 To flxOverheads.Rows.Count - 1
                Dim cmd As New SqlCommand("INSERT INTO tblManJobCompOverhead (intLineNo, intGLNumber, intDept, uidCenterID, decManAmount, strBOMNumber, strJBDocID, strWCCode, decAmount) VALUES (@SQLineNo, @SQGLNumber, @SQDept, @SQCenterID, @SQManAmount, @SQBOMNumber, @SQJBDocID, @SQWCCode, @SQAmount)", cn, trTrans)
                cmd.Parameters.AddWithValue("@SQLineNo", i)
                ' Column 2 supplies both the ledger account number and the department, through two
                ' separate lookups.
                cmd.Parameters.AddWithValue("@SQGLNumber", GetAccountNumber(CStr(flxOverheads(i, 2))))
                cmd.Parameters.AddWithValue("@SQDept", GetDepartmentNumber(CStr(flxOverheads(i, 2))))
                ' An empty or missing centre ID is stored as NULL. Text that is not a valid Guid
                ' throws, and the Catch then rolls the whole job back.
                cmd.Parameters.AddWithValue("@SQCenterID", If(flxOverheads(i, 7) Is Nothing OrElse CStr(flxOverheads(i, 7)) = "", CObj(DBNull.Value), New Guid(CStr(flxOverheads(i, 7)))))
                cmd.Parameters.AddWithValue("@SQManAmount", CDec(flxOverheads(i, 8)))
                cmd.Parameters.AddWithValue("@SQBOMNumber", CStr(flxOverheads(i, 1)))
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQWCCode", CStr(flxOverheads(i, 6)))
                cmd.Parameters.AddWithValue("@SQAmount", CDec(flxOverheads(i, 5)))
                cmd.ExecuteNonQuery()
            Next

            ' The reversal's stock, journal and link run inside the same transaction, after the
            ' lines are written and before the manufactured stock is synced.
            If blnReversal Then RecordReversal(trTrans, linkedAccounts)

            Dim ManufactureInventory As New clInvManufactured
            ' The sync runs for every job, new, adjusted or reversed, keyed by the document
            ' number.
            ManufactureInventory.SyncManufactured(trTrans, False, Settings.mEnums.PL_AllocationSource.ManufactureJob, txtDocNumber.Text, Nothing)

            trTrans.Commit()
        Catch ex As Exception
            Try
                ' The rollback sits in its own Try so that a failing rollback cannot hide the
                ' original exception shown below.
                If trTrans IsNot Nothing Then trTrans.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Exit Sub skips the flag reset and reload below. The form keeps the user's entries
            ' and flags, so the save can be tried again.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' The flags are cleared only after a successful commit, so the reload opens the job in its
        ' normal state.
        blnAdjust = False
        blnReversal = False
        mSystemVariables.MainForm.RefreshAllForms()
        LoadJob(txtDocNumber.Text)
    End Sub

    ''' <summary>
    ''' A reversal's stock and ledger, as frmManufacturePostWIP posts work in progress: the reversed
    ''' by-products (column 8, at their manufactured unit cost in column 15) leave stock from the bins
    ''' they were closed into, the reversed components (column 8, at their value in column 10) come
    ''' back to the bins they were issued from, and one journal balances them against work in
    ''' progress. tblManJobReversed links the reversing job to the job it reverses
    ''' (lblDocInfoNumber), as LoadJob reads it.
    ''' </summary>
    Private Sub RecordReversal(ByVal trTrans As SqlTransaction, ByVal linkedAccounts As clLinkedAccounts)
        ' One adjustment entry carries every reversed line. Its lines feed the journal below, and
        ' its InvTrackingID becomes the journal's reference.
        Dim objInvEntry As New clInvEntry(trTrans, clInvEntry.InvEntryType.Adjustments, dtpDocDate.Value, clInvEntry.eTIMSStockType.Adjustment)
        Dim intLine As Integer = 0
        For i As Integer = 1 To flxByProducts.Rows.Count - 1
            ' Column 21 is the row key that ties the grid line to its bin records in the lists.
            Dim intRowId As Integer = CInt(flxByProducts(i, 21))
            ' By-products leave stock, so both quantity and value are negated. The value is
            ' quantity times unit cost, rounded to 2 places. For example, 3 × 12.345 = 37.035
            ' rounds (to even) to 37.04, giving a value of -37.04.
            AddReversalLine(objInvEntry, intLine, CStr(flxByProducts(i, 1)), CStr(flxByProducts(i, 4)), -CDec(flxByProducts(i, 8)), -Math.Round(CDec(flxByProducts(i, 8)) * CDec(flxByProducts(i, 15)), 2), listInvBinExtRowIdProduct.Where(Function(x) x.intRowId = intRowId))
        Next
        For i As Integer = 1 To flxInventory.Rows.Count - 1
            Dim intRowId As Integer = CInt(flxInventory(i, 21))
            ' Components come back into stock, so quantity and value stay positive. The value is
            ' taken directly from column 10 instead of being recomputed.
            AddReversalLine(objInvEntry, intLine, CStr(flxInventory(i, 2)), CStr(flxInventory(i, 4)), CDec(flxInventory(i, 8)), CDec(flxInventory(i, 10)), listInvBinExtRowId.Where(Function(x) x.intRowId = intRowId))
        Next
        ' The journal is committed first because the loop below reads each line's accounts and
        ' amounts from it.
        objInvEntry.uCommitJournal(False, False)

        Dim GLEntry As New clGLEntry(trTrans, dtpDocDate.Value, mSystemVariables.PL_HomeCurrencyCode, 1, False)
        GLEntry.CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
        GLEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
        GLEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
        GLEntry.CustVendGenInvID = objInvEntry.InvTrackingID
        GLEntry.EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
        GLEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
        GLEntry.Comment = "Reversing Manufacturing Closed Job"
        GLEntry.Source = txtDocNumber.Text
        ' What the lines credit net of what they debit is debited to work in progress.
        Dim decWIP As Decimal = 0
        ' Each line's revenue, expense and variance amounts are posted as signed credits or
        ' debits. Asset amounts are posted only when stock is integrated with the ledger. decWIP
        ' sums every credit and subtracts every debit.
        For i As Integer = 0 To objInvEntry.EntriesCount - 1
            With objInvEntry(i)
                GLEntry.AddEntry(.RevenueAccount, .AmountRevenue, .AmountRevenueIsCredit, txtDocNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                GLEntry.AddEntry(.ExpenseAccount, .AmountExp, .AmountExpIsCredit, txtDocNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                GLEntry.AddEntry(.VarianceAccount, .AmountVariance, .AmountVarianceIsCredit, txtDocNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                decWIP += If(.AmountRevenueIsCredit, .AmountRevenue, -.AmountRevenue) + If(.AmountExpIsCredit, .AmountExp, -.AmountExp) + If(.AmountVarianceIsCredit, .AmountVariance, -.AmountVariance)
                If mSystemVariables.PL_NonIntegratedStock = False Then
                    GLEntry.AddEntry(.AssetAccount, .AmountAsset, .AmountAssetIsCredit, txtDocNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
                    decWIP += If(.AmountAssetIsCredit, .AmountAsset, -.AmountAsset)
                End If
            End With
        Next
        ' For example, lines that credit 100 and debit 40 give a decWIP of 60, so work in progress
        ' is debited 60. A negative total is credited instead, and a total of zero adds no line.
        If decWIP <> 0 Then GLEntry.AddEntry(linkedAccounts.WorkInProgress, Math.Abs(decWIP), decWIP < 0, txtDocNumber.Text, 0, 0, "", False, "", 0, False, False, "", False)
        GLEntry.uCommit(False, False, False, 0)
        ' The journal number is needed both for the stock transactions and for the reversal link
        ' row below.
        lngJournalID = GLEntry.RETURNTransJournalNumber
        ' The stock transactions are committed only after the journal exists, carrying its number
        ' and both document numbers.
        objInvEntry.uCommitInvTrans(lngJournalID, PL_InvTrackingModuleTypes.Manufacturing, txtDocNumber.Text, lblDocInfoNumber.Text)

        Dim cmd As New SqlCommand("INSERT INTO tblManJobReversed (strJBDocID, strJBDocIDRev, dteSystemDate, dteJournalDate, strUserName, lngJourID) VALUES (@SQJBDocID, @SQJBDocIDRev, @SQSystemDate, @SQJournalDate, @SQUserName, @SQJourID)", cn, trTrans)
        ' strJBDocID is the job being reversed and strJBDocIDRev is this reversing job.
        cmd.Parameters.AddWithValue("@SQJBDocID", lblDocInfoNumber.Text)
        cmd.Parameters.AddWithValue("@SQJBDocIDRev", txtDocNumber.Text)
        cmd.Parameters.AddWithValue("@SQSystemDate", Date.Now)
        cmd.Parameters.AddWithValue("@SQJournalDate", dtpDocDate.Value.Date)
        cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
        cmd.Parameters.AddWithValue("@SQJourID", lngJournalID)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>One reversed line into stock (or out of it), spread over its bins as far as their quantities go.</summary>
    Private Sub AddReversalLine(ByVal objInvEntry As clInvEntry, ByRef intLine As Integer, ByVal strPartNumber As String, ByVal strLocation As String, ByVal decQty As Decimal, ByVal decValue As Decimal, ByVal bins As IEnumerable(Of InvBinExt))
        ' A zero quantity adds no line and does not advance the shared line counter.
        If decQty = 0 Then Return
        ' intLine is passed ByRef, so by-product and component lines share one running sequence.
        ' Each bin entry uses the same number as its line.
        intLine += 1
        objInvEntry.Add(strPartNumber, strLocation, decQty, intLine, True, decValue)
        Dim decLeft As Decimal = Math.Abs(decQty)
        For Each entry As InvBinExt In bins
            ' Bins are taken in list order, each up to its decIssueQty, until the quantity runs
            ' out. For example, a quantity of -5 over bins holding 3 and 4 gives -3 and -2; a
            ' later bin gets 0 and is skipped.
            Dim decBin As Decimal = Math.Min(decLeft, entry.decIssueQty)
            If decBin > 0 Then objInvEntry.AddBinEntries(entry.strPartNumber, entry.strLocName, Math.Sign(decQty) * decBin, intLine, entry.lngBinId)
            decLeft -= decBin
        Next
    End Sub

    Private Sub AddHeaderParameters(ByVal cmd As SqlCommand)
        cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
        cmd.Parameters.AddWithValue("@SQJournalDate", dtpDocDate.Value.Date)
        cmd.Parameters.AddWithValue("@SQRequired", dtpReqDate.Value.Date)
        cmd.Parameters.AddWithValue("@SQReference", txtReference.Text)
        ' An empty customer name is stored as NULL.
        cmd.Parameters.AddWithValue("@SQCustName", If(txtCustNameMain.Text = "", CObj(DBNull.Value), txtCustNameMain.Text))
        cmd.Parameters.AddWithValue("@SQWCCode", cboWorkCentreSelected.Text)
        cmd.Parameters.AddWithValue("@SQSystemDate", Date.Now)
        cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
    End Sub

    ''' <summary>A labour or machinery grid's lines, in the columns LoadJob fills them from.</summary>
    Private Sub InsertResourceLines(ByVal trTrans As SqlTransaction, ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal strSQL As String)
        ' Column 2 holds the code, column 11 the work centre and column 1 the by-product. Columns
        ' 4 to 10 are variable hours, manufactured variable hours, variable rate, setup hours,
        ' setup rate, breakdown hours and breakdown rate, and column 12 is the manufactured
        ' amount.
        For i As Integer = 1 To flx.Rows.Count - 1
            Dim cmd As New SqlCommand(strSQL, cn, trTrans)
            cmd.Parameters.AddWithValue("@SQCode", CStr(flx(i, 2)))
            cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQWCCode", CStr(flx(i, 11)))
            cmd.Parameters.AddWithValue("@SQBOMNumber", CStr(flx(i, 1)))
            ' As with inventory and overheads, the line number is the grid row index.
            cmd.Parameters.AddWithValue("@SQLineNo", i)
            cmd.Parameters.AddWithValue("@SQVH", CDec(flx(i, 4)))
            cmd.Parameters.AddWithValue("@SQMVH", CDec(flx(i, 5)))
            cmd.Parameters.AddWithValue("@SQVR", CDec(flx(i, 6)))
            cmd.Parameters.AddWithValue("@SQSH", CDec(flx(i, 7)))
            cmd.Parameters.AddWithValue("@SQSR", CDec(flx(i, 8)))
            cmd.Parameters.AddWithValue("@SQBH", CDec(flx(i, 9)))
            cmd.Parameters.AddWithValue("@SQBR", CDec(flx(i, 10)))
            cmd.Parameters.AddWithValue("@SQManAmount", CDec(flx(i, 12)))
            cmd.ExecuteNonQuery()
        Next
    End Sub

End Class
End Namespace
