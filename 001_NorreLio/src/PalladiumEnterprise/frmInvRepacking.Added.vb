' Records a repacking in one SQL transaction. The original items leave stock and the repackaged
' items arrive through a single clInvEntry, with their bin quantities taken from two InvBinExt
' lists matched by row id. The journal, when stock is integrated, is built from the committed
' inventory entries. The document header, lines, bins and serial numbers are then inserted. The
' two grids are always walked in the same order with the same skip rule, so line numbers in
' inventory and in tblInvRepackDocDT agree. A failure anywhere rolls back all of it.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvRepacking
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The original-item grid's columns by the names its bin check and bin picker use, at the
    ''' positions of OI as the repackaged grid's check (checkQtyAvailableInBinForRepackagingItem)
    ''' reads them: the location is what the picker is opened on and what the previous one is kept
    ''' against, the bin codes and ids are the comma lists, the quantity and bins as accepted last.
    ''' </summary>
    Private Enum GridOrginalItemColumn
        ''' <summary>
        ''' Each member takes its value from OI, so the same grid column can be read under either
        ''' enum's name.
        ''' </summary>
        ItemCode = OI.Number
        Descp = OI.Location
        Qty = OI.Quantity
        Bins = OI.BinCode
        Warning = OI.SerialLot
        IsBulk = OI.InventorySerialNumber
        LocationId = OI.BinId
        LocationIds = OI.BinId
        QtyValue = OI.OldQty
        PrevCorpId = OI.OldLocation
        LocationCodes = OI.Bin
    End Enum

    ''' <summary>
    ''' Records the repacking as frmInvAssembly records an assembly: in one transaction the
    ''' original items (part 1, location 3, quantity 4, amount 9) leave stock and the repackaged
    ''' items come in through clInvEntry, one journal through clGLEntry carries the lines, and
    ''' tblInvRepackDoc / tblInvRepackDocDT / tblInvRepackDocDTBin / tblInvRepackDocDTSerial are
    ''' written as LoadDocument and the repacking report read them.
    ''' </summary>
    Private Sub FileRecord()
        ' Both checks run before any connection or transaction is opened.
        If Not DataValid() Then Exit Sub
        If CheckBinQtyandRowIds() = False Then Exit Sub
        Dim tran As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every command and helper below is given this transaction.
            tran = cn.BeginTransaction
            Dim cmdExists As New SqlCommand("SELECT COUNT(*) FROM tblInvRepackDoc WHERE strRepackDocID = @SQDocID", cn, tran)
            cmdExists.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
            ' While the shown number already exists in tblInvRepackDoc, a new number is fetched
            ' and checked again inside the transaction, so the header insert cannot reuse a
            ' recorded number.
            Do While CInt(cmdExists.ExecuteScalar) > 0
                lblDocNumber.Text = GetNextDocNumber(1)
                cmdExists.Parameters("@SQDocID").Value = lblDocNumber.Text
            Loop

            Dim intDepartment As Integer = 0
            ' The first four characters of the department text are its number. Index 0, or
            ' departments switched off, means department 0.
            If cboDepartment.SelectedIndex > 0 AndAlso PL_DepartmentsEnabled Then intDepartment = CInt(Mid$(cboDepartment.Text, 1, 4))
            Dim InvEntry As New clInvEntry(tran, clInvEntry.InvEntryType.Adjustments, dtpDate.Value, clInvEntry.eTIMSStockType.Adjustment)
            Dim intLine As Integer = 0
            For Each flx As C1FlexGrid In {flxOriginalIItems, flxRepackagedItems}
                ' Originals are signed -1 (stock out) and repackaged items +1 (stock in). An
                ' original line with quantity 10 and amount 50 posts -10 and -50.
                Dim intSign As Integer = If(flx Is flxOriginalIItems, -1, 1)
                Dim listBins As List(Of InvBinExt) = If(flx Is flxOriginalIItems, listInvBinExtOIRowId, listInvBinExtRIRowId)
                For i As Integer = 1 To flx.Rows.Count - 1
                    If Len(CStr(flx(i, 1))) = 0 OrElse CDec(flx(i, 4)) = 0 Then Continue For
                    intLine += 1
                    InvEntry.Add(CStr(flx(i, 1)), CStr(flx(i, 3)), intSign * CDec(flx(i, 4)), intLine, True, intSign * CDec(flx(i, 9)))
                    ' A line's bin records are found by the row id in its column 15, and only bins
                    ' with a positive issue quantity count. Each bin entry carries the same line
                    ' number as its item entry.
                    For Each entry As InvBinExt In listBins.Where(Function(x) x.intRowId = RowId(flx, i) AndAlso x.decIssueQty > 0)
                        InvEntry.AddBinEntries(entry.strPartNumber, entry.strLocName, intSign * entry.decIssueQty, intLine, entry.lngBinId)
                    Next
                Next
            Next
            ' The inventory journal is committed first, because the GL loop below reads its
            ' computed entries and accounts.
            InvEntry.uCommitJournal(False, False)

            ' With non-integrated stock no GL journal is posted here.
            If Not PL_NonIntegratedStock Then
                With New clGLEntry(tran, dtpDate.Value, PL_HomeCurrencyCode, 1, False)
                    .CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
                    .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                    .BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
                    .CustVendGenInvID = CStr(InvEntry.InvTrackingID)
                    .EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
                    .PayType = clGLEntry.JournalEntryPayType.Unclassifed
                    .Comment = txtComment.Text
                    .Source = lblDocNumber.Text
                    For i As Integer = 0 To InvEntry.EntriesCount - 1
                        ' Each inventory entry gives four postings (revenue, expense, variance and
                        ' asset), each with its own credit flag.
                        .AddEntry(InvEntry(i).RevenueAccount, InvEntry(i).AmountRevenue, InvEntry(i).AmountRevenueIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        .AddEntry(InvEntry(i).ExpenseAccount, InvEntry(i).AmountExp, InvEntry(i).AmountExpIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        .AddEntry(InvEntry(i).VarianceAccount, InvEntry(i).AmountVariance, InvEntry(i).AmountVarianceIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        .AddEntry(InvEntry(i).AssetAccount, InvEntry(i).AmountAsset, InvEntry(i).AmountAssetIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                    Next
                    .uCommit(False, False, False, 0D)
                    ' This journal number is written to the header and passed to uCommitInvTrans.
                    lngJournalID = .RETURNTransJournalNumber
                End With
            End If
            ' Inventory transactions are committed after the journal so they can carry its number.
            InvEntry.uCommitInvTrans(lngJournalID, mEnums.PL_InvTrackingModuleTypes.Adjustment, lblDocNumber.Text, txtComment.Text)

            Dim cmd As New SqlCommand("INSERT INTO tblInvRepackDoc (strRepackDocID, dteJournalDate, dteSystemDate, strUserName, intRepackDocID, lngInvTrackID, lngJourID, strComment, decTotalWeightOriginal, decTotalWeightRepackaged, intDept, strRepackagingReasonCode, decTotalCostOriginal, decTotalCostRepackaged) " &
                                      "VALUES (@SQDocID, @SQDate, @SQSysDate, @SQUser, @SQNumber, @SQTrack, @SQJour, @SQComment, @SQWeightOrig, @SQWeightRep, @SQDept, @SQReason, @SQCostOrig, @SQCostRep)", cn, tran)
            cmd.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQDate", dtpDate.Value)
            cmd.Parameters.AddWithValue("@SQSysDate", Date.Now)
            cmd.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            ' The numeric part of the document number is stored alongside the text id.
            cmd.Parameters.AddWithValue("@SQNumber", lngNextDocNumber)
            cmd.Parameters.AddWithValue("@SQTrack", InvEntry.InvTrackingID)
            cmd.Parameters.AddWithValue("@SQJour", lngJournalID)
            cmd.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmd.Parameters.AddWithValue("@SQWeightOrig", nudOriginalWeight.Value)
            cmd.Parameters.AddWithValue("@SQWeightRep", nudRepackagedWeight.Value)
            ' Department 0 is stored as NULL.
            cmd.Parameters.AddWithValue("@SQDept", If(intDepartment = 0, CObj(DBNull.Value), intDepartment))
            ' Reason index 0 means none and is stored as NULL.
            cmd.Parameters.AddWithValue("@SQReason", If(cboReasonCode.SelectedIndex > 0, CObj(cboReasonCode.Text), DBNull.Value))
            cmd.Parameters.AddWithValue("@SQCostOrig", nudOriginalCost.Value)
            cmd.Parameters.AddWithValue("@SQCostRep", nudRepackagedCost.Value)
            cmd.ExecuteNonQuery()
            ' The line count restarts so these detail rows get the same numbers as the inventory
            ' entries above.
            intLine = 0
            For Each flx As C1FlexGrid In {flxOriginalIItems, flxRepackagedItems}
                Dim listBins As List(Of InvBinExt) = If(flx Is flxOriginalIItems, listInvBinExtOIRowId, listInvBinExtRIRowId)
                For i As Integer = 1 To flx.Rows.Count - 1
                    If Len(CStr(flx(i, 1))) = 0 OrElse CDec(flx(i, 4)) = 0 Then Continue For
                    intLine += 1
                    Dim cmdLine As New SqlCommand("INSERT INTO tblInvRepackDocDT (strRepackDocID, intLineNo, bitOriginalItem, strPartNumber, strLocName, decQty, decWeight, decTotalWeight, decUnitCost, decAmount) " &
                                                  "VALUES (@SQDocID, @SQLine, @SQOrig, @SQPart, @SQLoc, @SQQty, @SQWeight, @SQTotWeight, @SQUnit, @SQAmount)", cn, tran)
                    cmdLine.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
                    cmdLine.Parameters.AddWithValue("@SQLine", intLine)
                    ' One table holds both grids' lines; this flag tells originals from repackaged
                    ' items.
                    cmdLine.Parameters.AddWithValue("@SQOrig", flx Is flxOriginalIItems)
                    cmdLine.Parameters.AddWithValue("@SQPart", CStr(flx(i, 1)))
                    cmdLine.Parameters.AddWithValue("@SQLoc", CStr(flx(i, 3)))
                    cmdLine.Parameters.AddWithValue("@SQQty", CDec(flx(i, 4)))
                    ' Val turns a blank or non-numeric cell into 0 instead of throwing.
                    cmdLine.Parameters.AddWithValue("@SQWeight", Val(flx(i, 6)))
                    cmdLine.Parameters.AddWithValue("@SQTotWeight", Val(flx(i, 7)))
                    cmdLine.Parameters.AddWithValue("@SQUnit", Val(flx(i, 8)))
                    cmdLine.Parameters.AddWithValue("@SQAmount", Val(flx(i, 9)))
                    cmdLine.ExecuteNonQuery()
                    For Each entry As InvBinExt In listBins.Where(Function(x) x.intRowId = RowId(flx, i) AndAlso x.decIssueQty > 0)
                        Dim cmdBin As New SqlCommand("INSERT INTO tblInvRepackDocDTBin (strRepackDocID, intLineNo, lngBinId, decQty) VALUES (@SQDocID, @SQLine, @SQBin, @SQQty)", cn, tran)
                        cmdBin.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
                        cmdBin.Parameters.AddWithValue("@SQLine", intLine)
                        cmdBin.Parameters.AddWithValue("@SQBin", entry.lngBinId)
                        cmdBin.Parameters.AddWithValue("@SQQty", entry.decIssueQty)
                        cmdBin.ExecuteNonQuery()
                    Next
                    ' Serial/lot numbers ride on the row's UserData. They are written only when
                    ' column 11 marks the line as serial-tracked.
                    Dim grp As clSerialNumbers = TryCast(flx.Rows(i).UserData, clSerialNumbers)
                    If grp IsNot Nothing AndAlso CBool(flx(i, 11)) Then
                        For index As Integer = 0 To grp.Count - 1
                            Dim cmdSerial As New SqlCommand("INSERT INTO tblInvRepackDocDTSerial (strRepackDocID, intLineNo, bitOriginalItem, strSerialNumber, decQty, strUnit, bitExpiryDate, dteExpiryDate, intSerialLotType) " &
                                                            "VALUES (@SQDocID, @SQLine, @SQOrig, @SQSerial, @SQQty, @SQUnit, @SQHasExpiry, @SQExpiry, @SQType)", cn, tran)
                            cmdSerial.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
                            cmdSerial.Parameters.AddWithValue("@SQLine", intLine)
                            cmdSerial.Parameters.AddWithValue("@SQOrig", flx Is flxOriginalIItems)
                            cmdSerial.Parameters.AddWithValue("@SQSerial", grp(index).SerialNumber)
                            cmdSerial.Parameters.AddWithValue("@SQQty", grp(index).Quantity)
                            cmdSerial.Parameters.AddWithValue("@SQUnit", If(grp(index).Unit, ""))
                            cmdSerial.Parameters.AddWithValue("@SQHasExpiry", grp(index).ExpiryDateExists)
                            cmdSerial.Parameters.AddWithValue("@SQExpiry", grp(index).ExpiryDate)
                            cmdSerial.Parameters.AddWithValue("@SQType", grp(index).SerialLotType)
                            cmdSerial.ExecuteNonQuery()
                        Next
                    End If
                Next
            Next
            ' Both helpers run inside the transaction, so their changes roll back with the rest.
            AssignSerialLotType(tran)
            UpdateSerialNumbersIfRequired(tran)
            ' Nothing is durable until this commit; the form is locked only afterwards.
            tran.Commit()
            LockDownAfterRecord()
        Catch ex As Exception
            Try
                ' The rollback has its own guard so the original error still reaches the dialog.
                If tran IsNot Nothing Then tran.Rollback()
            Catch : End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>The row id a grid line's bin records are kept under (column 15), 0 when blank.</summary>
    Private Shared Function RowId(ByVal flx As C1FlexGrid, ByVal i As Integer) As Integer
        ' A cell holding 7 gives 7. A blank or non-numeric cell gives 0, which matches no bin
        ' record.
        Return If(IsNumeric(flx(i, 15)), CInt(flx(i, 15)), 0)
    End Function

End Class
End Namespace
