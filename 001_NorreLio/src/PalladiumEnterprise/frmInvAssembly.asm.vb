' Builds an inventory assembly: rows in flxComponent are drawn out of stock and rows in
' flxAssembly are brought into it. Cell buttons and typed edits on either grid go through the same
' after-edit routines. Each row's serial or lot numbers are kept in that row's UserData, and bin
' quantities come from one InvBinExt list per grid, matched to rows by the row id in column 16.
' Recording first commits pending edits, checks bins and recalculates totals, then writes stock,
' journal and document rows in one transaction. The form is locked only after that transaction
' commits.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAssembly
    Inherits System.Windows.Forms.Form

    ''' <summary>Sets up the form on Load: data layer, company name, record button text and the negative stock option.</summary>
    Private Sub LoadTheForm()
        dal = New DAL(mSysVariables.PL_CurrentConnectionString)
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = mSystemVariables.PL_NameRecord
        ' The picker date range starts one month before the session date and ends at the current
        ' year end.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds
        dtpBuildDate.Value = mSysVariables.dteSessionDate
        If cn.State <> ConnectionState.Open Then cn.Open()
        ' The company's negative stock option is read once here, so a change made while the form
        ' is open is not seen.
        blnAllowNegInv = CBool(New SqlCommand("SELECT bitNegInv FROM tblCoOpts", cn).ExecuteScalar)
        ' Clearing runs last, after the dates and the option above are in place.
        ClearForm(True)
    End Sub

    Private Sub flxComponent_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxComponent.CellButtonClick
        ' The False flag makes GridCellButtonClick run the component after-edit once the pick is
        ' made.
        GridCellButtonClick(flxComponent, e, False)
    End Sub

    Private Sub flxAssembly_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxAssembly.CellButtonClick
        ' True selects the assembly after-edit.
        GridCellButtonClick(flxAssembly, e, True)
    End Sub

    ''' <summary>A typed cell goes through the grid's after-edit, as the cell buttons' picks do.</summary>
    Private Sub flxComponent_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxComponent.AfterEdit
        FlxAfterEditComponents(e.Col, e.Row, False, False)
        _lastKeysCompo = Keys.Tab
    End Sub

    Private Sub flxAssembly_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxAssembly.AfterEdit
        FlxAfterEditAssembly(e.Col, e.Row, False, False)
        _lastKeysItems = Keys.Tab
    End Sub

    ''' <summary>Column 0 picks the item (typed text in strAutoSearch is used once), column 2 its location; the grid's after-edit then runs.</summary>
    Private Sub GridCellButtonClick(ByVal flx As C1FlexGrid, ByVal e As RowColEventArgs, ByVal blnAssembled As Boolean)
        Try
            If e.Col = 0 Then
                ' Any text held in strAutoSearch is passed to the picker as its starting search.
                Dim frmNewPick As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
                strAutoSearch = ""
                frmNewPick.ShowList = True
                ' A cancelled pick returns before any cell changes and before the after-edit runs.
                If frmNewPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' Only the first selected item is used, even when the picker returns several.
                For Each item As frmInvPickerNew.SelectedItem In frmNewPick.SelectedItems
                    flx(e.Row, 0) = item.ItemCode
                    Exit For
                Next
            ElseIf e.Col = 2 Then
                ' The location picker is given the part already in column 0 of the same row.
                Dim picker As New frmInvLocationPicker(CStr(flx(e.Row, 0)), True, 1, False)
                If picker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' The location is the text of the first selected entry in the picker's list.
                flx(e.Row, 2) = picker.lvwInventory.SelectedItems(0).Text
            Else
                ' Buttons in any other column do nothing and trigger no after-edit.
                Exit Sub
            End If
            ' This call passes only the column and row, while the AfterEdit handlers pass two
            ' extra False arguments.
            If blnAssembled Then FlxAfterEditAssembly(e.Col, e.Row) Else FlxAfterEditComponents(e.Col, e.Row)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Friend Function RefreshSerialNumbersComponents(ByVal Row As Integer) As Boolean
        ' Component rows open the serial screen with the components transaction type.
        Return RefreshSerialNumbersGrid(flxComponent, Row, frmSerialNumbers.TranType.InvAssemblyComponents)
    End Function

    Friend Function RefreshSerialNumbersAssembly(ByVal Row As Integer) As Boolean
        ' Same as the component version, but for the assembled grid and its transaction type.
        Return RefreshSerialNumbersGrid(flxAssembly, Row, frmSerialNumbers.TranType.InvAssembledItems)
    End Function

    ''' <summary>
    ''' Opens the serial / lot number screen for a grid row (part column 0, location 2, quantity 6,
    ''' status 11, dimension flag 15, bin id 17), prefilled with the numbers kept in the row's
    ''' UserData, and keeps what comes back there as clSerialNumbers.
    ''' </summary>
    Private Function RefreshSerialNumbersGrid(ByVal flx As C1FlexGrid, ByVal Row As Integer, ByVal Type As frmSerialNumbers.TranType) As Boolean
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The LEFT JOIN keeps items that have no serial type, and the ISNULL defaults then
            ' give them zero limits, format and flags.
            Dim cmd As New SqlCommand("SELECT ISNULL(tblInvSerialTypes.bitMethod,0), ISNULL(tblInvSerialTypes.intMin,0), ISNULL(tblInvSerialTypes.intMax,0), " &
                                      "ISNULL(tblInvSerialTypes.intFormat,0), ISNULL(tblInvSerialTypes.intType,0), ISNULL(tblInvSerialTypes.bitTrackExpiryDate,0), " &
                                      "tblInv.strBuyUnit, ISNULL(tblInvSerialTypes.intExpiryDateAuthAD,0), ISNULL(tblInvSerialTypes.strDimProCode,'') " &
                                      "FROM tblInv LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
            cmd.Parameters.AddWithValue("@SQPart", CStr(flx(Row, 0)))
            Dim bitAssignFIFO As Boolean, intMin, intMax, intFormat, intSerialType, intExpiryAuth As Integer
            Dim bitTrackExpiry As Boolean, strBuyUnit As String = "", strDim As String = ""
            Using rd As SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                ' A part number that is not in tblInv returns False without opening the screen.
                If Not rd.Read() Then Return False
                bitAssignFIFO = CBool(rd(0)) : intMin = CInt(rd(1)) : intMax = CInt(rd(2)) : intFormat = CInt(rd(3))
                intSerialType = CInt(rd(4)) : bitTrackExpiry = CBool(rd(5)) : strBuyUnit = CStr(rd(6)) : intExpiryAuth = CInt(rd(7)) : strDim = CStr(rd(8))
            End Using
            Dim IsChecked As Boolean = CBool(flx(Row, 15))
            Dim decQuantity As Decimal = CDec(flx(Row, 6))
            ' The dialog gets the document number, grid row, part, location, quantity, the item's
            ' serial rules, the dimension flag, the bin id from column 17 and the build date.
            Dim frm As New frmSerialNumbers(False, lblDocNumber.Text, Row, CStr(flx(Row, 0)), CStr(flx(Row, 2)), decQuantity, intMin, intMax, intFormat, bitAssignFIFO, intSerialType, bitTrackExpiry, intExpiryAuth, Type, "", "", strDim, IsChecked, False, False, False, False, CStr(flx(Row, 17)), False, Nothing, False, False, False, "", 0, False, 1, dtpBuildDate.Value)
            ' UserData holds the clSerialNumbers kept by an earlier OK; it is Nothing the first
            ' time, so the screen then opens empty.
            Dim grp As clSerialNumbers = flx.Rows(Row).UserData
            If grp IsNot Nothing Then
                For index As Integer = 1 To grp.Count
                    ' Each kept number is appended as a new row below the screen's header row.
                    frm.flxSerialNumbers.Rows.Count += 1
                    Dim r As Integer = frm.flxSerialNumbers.Rows.Count - 1
                    frm.flxSerialNumbers(r, 1) = grp(index - 1).Location
                    frm.flxSerialNumbers(r, 3) = grp(index - 1).SerialNumber
                    frm.flxSerialNumbers(r, 4) = grp(index - 1).Quantity
                    frm.flxSerialNumbers(r, 5) = grp(index - 1).Unit
                    frm.flxSerialNumbers(r, 7) = grp(index - 1).ExpiryDate
                    frm.flxSerialNumbers(r, 12) = grp(index - 1).SerialLotType
                    frm.flxSerialNumbers(r, 13) = grp(index - 1).LineNumber
                    frm.flxSerialNumbers(r, 15) = grp(index - 1).Dimension
                    frm.flxSerialNumbers(r, 17) = grp(index - 1).BinID
                Next
            End If
            ' On cancel the row keeps its earlier UserData, status and quantity.
            If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return False
            Dim totalQty As Decimal = 0
            ' A fresh collection is built, so numbers removed in the screen do not survive.
            oSerialNumbers = New clSerialNumbers
            ' Row 0 of the serial grid is its header and is skipped.
            For SNRow As Integer = 1 To frm.flxSerialNumbers.Rows.Count - 1
                Dim osn As New clSerialNumber
                osn.SerialNumber = CStr(frm.flxSerialNumbers(SNRow, 3))
                osn.Location = CStr(frm.flxSerialNumbers(SNRow, 1))
                osn.Quantity = CDec(frm.flxSerialNumbers(SNRow, 4))
                osn.Unit = CStr(frm.flxSerialNumbers(SNRow, 5))
                ' The expiry flag comes from the item's serial type, not from the screen's row.
                osn.ExpiryDateExists = bitTrackExpiry
                osn.ExpiryDate = CDate(frm.flxSerialNumbers(SNRow, 7))
                osn.SerialLotType = CInt(frm.flxSerialNumbers(SNRow, 12))
                ' LineNumber is the grid row index.
                osn.LineNumber = Row
                osn.DimensionExists = IsChecked
                osn.Dimension = CStr(frm.flxSerialNumbers(SNRow, 15))
                ' A blank or non-numeric bin leaves BinID at its default.
                If IsNumeric(frm.flxSerialNumbers(SNRow, 17)) Then osn.BinID = CLng(frm.flxSerialNumbers(SNRow, 17))
                totalQty += osn.Quantity
                oSerialNumbers.Add(osn)
            Next
            flx.Rows(Row).UserData = oSerialNumbers
            ' Column 11 is the status column read elsewhere on this form.
            flx(Row, 11) = "Assigned"
            ' The row quantity follows the serial quantities. For example, a row quantity of 5
            ' with serial quantities 2 and 2 becomes 4.
            If totalQty <> decQuantity Then flx(Row, 6) = totalQty
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' Finishing edits first commits any cell still being typed, so its after-edit runs before
        ' the checks below.
        flxComponent.FinishEditing()
        flxAssembly.FinishEditing()
        ' Failed bin quantity or row id checks stop recording before any database work.
        If CheckBinQtyandRowIds() = False Then Exit Sub
        ' The totals are recalculated because FileRecord stores nudComponentCosts and
        ' nudAssemblyCost as shown.
        CalcTotals()
        FileRecord()
    End Sub

    ''' <summary>
    ''' Records the assembly as frmInvTransfer records a transfer: in one transaction the components
    ''' (part 0, location 2, quantity 6, amount 10) leave stock and the assembled items come in
    ''' through clInvEntry, one journal through clGLEntry carries the lines and credits the
    ''' additional costs to the chosen account, and tblInvAsmDoc / tblInvAsmDocDT / tblInvAsmDocDTBin
    ''' are written as LoadDocument reads them.
    ''' </summary>
    Private Sub FileRecord()
        Dim tran As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tran = cn.BeginTransaction
            ' The existence check runs inside the transaction so the number chosen is the one the
            ' header insert uses.
            Dim cmdExists As New SqlCommand("SELECT COUNT(*) FROM tblInvAsmDoc WHERE strAsmDocID = @SQDocID", cn, tran)
            cmdExists.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
            ' A document number that is already used is replaced by the next one from
            ' GetNextDocNumber until a free number is found, and the label shows that number.
            Do While CInt(cmdExists.ExecuteScalar) > 0
                lblDocNumber.Text = GetNextDocNumber(1)
                cmdExists.Parameters("@SQDocID").Value = lblDocNumber.Text
            Loop

            Dim intDepartment As Integer = 0
            ' The first four characters of the department text are parsed as its number. Index 0,
            ' or departments turned off, leaves 0, which is stored as NULL below.
            If cboDepartment.SelectedIndex > 0 AndAlso PL_DepartmentsEnabled Then intDepartment = CInt(Mid$(cboDepartment.Text, 1, 4))
            Dim InvEntry As New clInvEntry(tran, clInvEntry.InvEntryType.Adjustments, dtpBuildDate.Value, clInvEntry.eTIMSStockType.Adjustment)
            Dim intLine As Integer = 0
            For Each flx As C1FlexGrid In {flxComponent, flxAssembly}
                ' Components leave stock and assembled items enter it. For example, a component
                ' row with quantity 3 and amount 45 is added as -3 and -45.
                Dim intSign As Integer = If(flx Is flxComponent, -1, 1)
                Dim listBins As List(Of InvBinExt) = If(flx Is flxComponent, listInvBinExtComponentRowId, listInvBinExtAssembledRowId)
                For i As Integer = 1 To flx.Rows.Count - 1
                    ' Rows with no part or a zero quantity are skipped. intLine counts only kept
                    ' rows, so the line numbers here match those written to tblInvAsmDocDT, which
                    ' uses the same filter and order.
                    If Len(CStr(flx(i, 0))) = 0 OrElse CDec(flx(i, 6)) = 0 Then Continue For
                    intLine += 1
                    InvEntry.Add(CStr(flx(i, 0)), CStr(flx(i, 2)), intSign * CDec(flx(i, 6)), intLine, True, intSign * CDec(flx(i, 10)))
                    ' Bin entries belong to a row when their intRowId equals the row's column 16
                    ' value; only entries with a positive issue quantity are posted.
                    For Each entry As InvBinExt In listBins.Where(Function(x) x.intRowId = CInt(flx(i, 16)) AndAlso x.decIssueQty > 0)
                        InvEntry.AddBinEntries(entry.strPartNumber, entry.strLocName, intSign * entry.decIssueQty, intLine, entry.lngBinId)
                    Next
                Next
            Next
            ' The journal lines below read each entry's accounts and amounts, and InvTrackingID,
            ' only after this call.
            InvEntry.uCommitJournal(False, False)

            If Not PL_NonIntegratedStock Then
                With New clGLEntry(tran, dtpBuildDate.Value, PL_HomeCurrencyCode, 1, False)
                    .CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
                    .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                    .BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
                    .CustVendGenInvID = CStr(InvEntry.InvTrackingID)
                    .EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
                    .PayType = clGLEntry.JournalEntryPayType.Unclassifed
                    .Comment = txtComment.Text
                    .Source = lblDocNumber.Text
                    ' Each stock entry gives up to four journal lines: revenue, expense, variance
                    ' and asset, each with its own credit flag.
                    For i As Integer = 0 To InvEntry.EntriesCount - 1
                        .AddEntry(InvEntry(i).RevenueAccount, InvEntry(i).AmountRevenue, InvEntry(i).AmountRevenueIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        .AddEntry(InvEntry(i).ExpenseAccount, InvEntry(i).AmountExp, InvEntry(i).AmountExpIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        .AddEntry(InvEntry(i).VarianceAccount, InvEntry(i).AmountVariance, InvEntry(i).AmountVarianceIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        .AddEntry(InvEntry(i).AssetAccount, InvEntry(i).AmountAsset, InvEntry(i).AmountAssetIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                    Next
                    ' Additional costs are credited to the account typed in txtAcctNumber, and
                    ' only when they are non-zero.
                    If nudAddCosts.Value <> 0 Then .AddEntry(txtAcctNumber.Text, nudAddCosts.Value, True, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                    .uCommit(False, False, False, 0D)
                    ' The journal number is kept for the stock tracking rows and the document
                    ' header.
                    lngJournalID = .RETURNTransJournalNumber
                End With
            End If
            ' Stock tracking rows are committed with the journal number and the document number as
            ' reference.
            InvEntry.uCommitInvTrans(lngJournalID, mEnums.PL_InvTrackingModuleTypes.Adjustment, lblDocNumber.Text, txtComment.Text)

            Dim cmd As New SqlCommand("INSERT INTO tblInvAsmDoc (strAsmDocID, lngJourID, dteJournalDate, strComment, intAccount, decAddCost, decTotalCostCom, decTotalCostFin, intDept) " &
                                      "VALUES (@SQDocID, @SQJour, @SQDate, @SQComment, @SQAccount, @SQAdd, @SQCom, @SQFin, @SQDept)", cn, tran)
            cmd.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQJour", lngJournalID)
            cmd.Parameters.AddWithValue("@SQDate", dtpBuildDate.Value)
            cmd.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmd.Parameters.AddWithValue("@SQAccount", txtAcctNumber.Text)
            cmd.Parameters.AddWithValue("@SQAdd", nudAddCosts.Value)
            cmd.Parameters.AddWithValue("@SQCom", nudComponentCosts.Value)
            cmd.Parameters.AddWithValue("@SQFin", nudAssemblyCost.Value)
            ' Department 0, meaning none, is stored as NULL.
            cmd.Parameters.AddWithValue("@SQDept", If(intDepartment = 0, CObj(DBNull.Value), intDepartment))
            cmd.ExecuteNonQuery()
            ' Numbering restarts so each detail row gets the same line number its stock entry got
            ' above.
            intLine = 0
            For Each flx As C1FlexGrid In {flxComponent, flxAssembly}
                Dim listBins As List(Of InvBinExt) = If(flx Is flxComponent, listInvBinExtComponentRowId, listInvBinExtAssembledRowId)
                For i As Integer = 1 To flx.Rows.Count - 1
                    If Len(CStr(flx(i, 0))) = 0 OrElse CDec(flx(i, 6)) = 0 Then Continue For
                    intLine += 1
                    Dim cmdLine As New SqlCommand("INSERT INTO tblInvAsmDocDT (strAsmDocID, intLineNo, bitComponents, strPartNumber, strLocName, decQty, decReqQty, decUnitCost, decAmount) " &
                                                  "VALUES (@SQDocID, @SQLine, @SQComp, @SQPart, @SQLoc, @SQQty, @SQReq, @SQUnit, @SQAmount)", cn, tran)
                    cmdLine.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
                    cmdLine.Parameters.AddWithValue("@SQLine", intLine)
                    ' bitComponents separates component lines from assembled lines in the shared
                    ' detail table.
                    cmdLine.Parameters.AddWithValue("@SQComp", flx Is flxComponent)
                    cmdLine.Parameters.AddWithValue("@SQPart", CStr(flx(i, 0)))
                    cmdLine.Parameters.AddWithValue("@SQLoc", CStr(flx(i, 2)))
                    cmdLine.Parameters.AddWithValue("@SQQty", CDec(flx(i, 6)))
                    cmdLine.Parameters.AddWithValue("@SQReq", CDec(flx(i, 4)))
                    cmdLine.Parameters.AddWithValue("@SQUnit", CDec(flx(i, 9)))
                    cmdLine.Parameters.AddWithValue("@SQAmount", CDec(flx(i, 10)))
                    cmdLine.ExecuteNonQuery()
                    ' The bin detail rows use the same matching as the stock bin entries, so the
                    ' two sets agree.
                    For Each entry As InvBinExt In listBins.Where(Function(x) x.intRowId = CInt(flx(i, 16)) AndAlso x.decIssueQty > 0)
                        Dim cmdBin As New SqlCommand("INSERT INTO tblInvAsmDocDTBin (strAsmDocID, intLineNo, lngBinId, decQty) VALUES (@SQDocID, @SQLine, @SQBin, @SQQty)", cn, tran)
                        cmdBin.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
                        cmdBin.Parameters.AddWithValue("@SQLine", intLine)
                        cmdBin.Parameters.AddWithValue("@SQBin", entry.lngBinId)
                        cmdBin.Parameters.AddWithValue("@SQQty", entry.decIssueQty)
                        cmdBin.ExecuteNonQuery()
                    Next
                Next
            Next
            ' Serial numbers are written inside the same transaction, so a failure there also
            ' undoes the stock and journal rows.
            UpdateSerialNumbersIfRequired(tran)
            tran.Commit()
            ' The form is locked only once the commit has succeeded.
            LockDownAfterRecord()
        Catch ex As Exception
            Try
                ' The rollback is guarded so a failure while rolling back does not replace the
                ' original error shown to the user.
                If tran IsNot Nothing Then tran.Rollback()
            Catch : End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

End Class
End Namespace
