' Enters, records and reloads stock transfers between two locations. The flxTransfer grid holds
' one line per item: column 0 the item, 2 the quantity, 3/4 the bin cells, 7 the unit cost, 8 the
' amount, 9/10 the serial state, and 14/15 the bin ids. Edits and cell buttons route through
' FlxAfterEdit and the pickers. Record blocks re-entry and calls FileRecord. FileRecord validates
' first, then in one transaction posts the inventory moves and the GL journal and writes
' tblInvTrfDoc and tblInvTrfDocDT. LoadDocument reads those tables back into the same columns and
' locks the form. strTransType chooses the number prefix.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer
    Inherits System.Windows.Forms.Form

    ' Bin ids of the line's From and To bins, which the bin quantity lists are matched on.
    Private Const COL_FROMBINROWID As Integer = 14
    Private Const COL_TOBINROWID As Integer = 15

#Region "Grid"

    ''' <summary>
    ''' All edit follow-up goes through FlxAfterEdit, the same routine the item picker calls for
    ''' each chosen item.
    ''' </summary>
    Private Sub flxTransfer_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxTransfer.AfterEdit
        FlxAfterEdit(e.Col, e.Row)
    End Sub

    ''' <summary>
    ''' The item column's button (or an unknown typed item) opens the item picker at the From
    ''' location; the serial column's opens the serial and lot numbers; the bin columns their
    ''' pickers.
    ''' </summary>
    Private Sub flxTransfer_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxTransfer.CellButtonClick
        Try
            If e.Col = 0 Then
                ' Text typed in the cell becomes the picker's search; it is cleared straight
                ' after, so the next open starts empty.
                If String.IsNullOrWhiteSpace(CStr(flxTransfer(e.Row, 0))) = False Then strAutoSearch = CStr(flxTransfer(e.Row, 0))
                ' The picker is opened at the From location, and its location box is disabled so
                ' items are chosen only from there.
                Dim form As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, False, "REGULAR", "", False, False, cboFromLocDesc.Text, False, "")
                strAutoSearch = ""
                form.ShowList = True
                form.cboLocation.Enabled = False
                If form.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                Dim Row As Integer = e.Row
                ' The first chosen item fills the clicked row, and each later one is written into
                ' whatever is the grid's last row at that moment. Three items picked on row 2 go
                ' to row 2, then to the last row, twice.
                For Each item In form.SelectedItems
                    flxTransfer(Row, 0) = item.ItemCode
                    FlxAfterEdit(0, Row)
                    Row = flxTransfer.Rows.Count - 1
                Next
            ElseIf e.Col = 9 Then
                ' Serial/lot numbers need an item and a non-zero quantity.
                If Len(CStr(flxTransfer(e.Row, 0))) = 0 OrElse CDec(flxTransfer(e.Row, 2)) = 0 Then Exit Sub
                RefreshSerialNumbers(e.Row)
            ElseIf e.Col = 3 Then
                OpenBinPicker(e.Row, TransferType.FromBin)
            ElseIf e.Col = 4 Then
                OpenBinPicker(e.Row, TransferType.ToBin)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>Keeps one empty line at the bottom of the grid to type the next item into.</summary>
    Private Sub ValidateGridAddNewIfNeeded()
        ' A row is added when only the header exists or when the last row already holds an item,
        ' so exactly one blank line stays at the bottom.
        If flxTransfer.Rows.Count = 1 OrElse Len(CStr(flxTransfer(flxTransfer.Rows.Count - 1, 0))) > 0 Then
            flxTransfer.Rows.Add()
        End If
    End Sub

    ''' <summary>The document total is the sum of the lines' amounts (column 8).</summary>
    Private Sub CalcTotals()
        ' Lines with no item or a non-numeric amount are skipped. Amounts 100 and 25.5 give a
        ' total of 125.5.
        Dim decTotal As Decimal = 0
        For i As Integer = 1 To flxTransfer.Rows.Count - 1
            If Len(CStr(flxTransfer(i, 0))) > 0 AndAlso IsNumeric(flxTransfer(i, 8)) Then decTotal += CDec(flxTransfer(i, 8))
        Next
        nudTotal.Value = decTotal
    End Sub

    Private Sub ResetDateCombo()
        ' Restores the system date limits, which LoadDocument may have lowered.
        dtpBuildDate.MinDate = mSystemVariables.PL_MinDate
        dtpBuildDate.MaxDate = mSystemVariables.PL_MaxDate
    End Sub

    ''' <summary>
    ''' The document number under the prefix the form numbers by (IBT branch, BTR bin, BRC other
    ''' transfers), zero-padded to nine digits: BRC-000000001.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        ' With the default 0 the current number is only formatted. A non-zero increment changes
        ' the field, so the step stays.
        lngNextDocNumber += AddIncrement
        Dim strPrefix As String = "BRC"
        ' Type 3 uses IBT, type 2 uses BTR, and every other type uses BRC.
        If strTransType = 3 Then
            strPrefix = "IBT"
        ElseIf strTransType = 2 Then
            strPrefix = "BTR"
        End If
        ' Number 42 under type 2 gives "BTR-000000042".
        Return strPrefix & "-" & lngNextDocNumber.ToString("000000000")
    End Function

#End Region

#Region "Record"

    ''' <summary>New clears the form (asking first about unrecorded lines) for the next transfer.</summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ' Editing is turned back on only when ClearForm reports that the form was cleared.
        If ClearForm(False) Then flxTransfer.AllowEditing = True
    End Sub

    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' Both the flag and the button's Tag block a second record while one is running. The
        ' Finally resets them even if something escapes FileRecord.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub
        Try
            blnRecordInProgress = True
            btnRecord.Tag = "Record"
            Me.Cursor = Cursors.WaitCursor
            FileRecord()
        Finally
            Me.Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try
    End Sub

    ''' <summary>
    ''' Records the transfer: in one transaction each line leaves the From location and arrives
    ''' at the To location at its amount (column 8) through clInvEntry, which refuses stock below
    ''' zero when the company forbids it; the journal (integrated stock) moves the value between
    ''' the locations' asset accounts; then the header and lines are written under the next free
    ''' number. Any error rolls everything back and shows a dialog.
    ''' </summary>
    Private Sub FileRecord()
        ' Commits a cell still being edited so its value is validated and recorded.
        flxTransfer.FinishEditing()

        Try
            ' These checks run before any transaction. Their errors go to the dialog and the
            ' method returns.
            If cboFromLoc.SelectedIndex < 0 OrElse cboToLoc.SelectedIndex < 0 Then Throw New InvalidUserOperationException("Please Select a Location.")
            ' Only type 2 may use the same From and To location.
            If strTransType <> 2 AndAlso cboFromLoc.Text = cboToLoc.Text Then Throw New InvalidUserOperationException("The From and To Locations cannot be the same.")
            ' Rows are removed bottom-up, so each removal leaves the rows still to be checked in
            ' place.
            For i As Integer = flxTransfer.Rows.Count - 1 To 1 Step -1
                If Len(CStr(flxTransfer(i, 0))) = 0 OrElse CDec(flxTransfer(i, 2)) = 0 Then flxTransfer.Rows.Remove(i)
            Next
            ' When only the header is left, a blank entry line is restored before the error is
            ' raised.
            If flxTransfer.Rows.Count = 1 Then
                ValidateGridAddNewIfNeeded()
                Throw New InvalidUserOperationException("No valid items were found to process.")
            End If
            For i As Integer = 1 To flxTransfer.Rows.Count - 1
                ' Column 10 marks a serial/lot item, which needs numbers in UserData and a column
                ' 9 not reading "Unassigned". The line number in the message is the row after
                ' blank lines were removed.
                If CBool(flxTransfer(i, 10)) AndAlso (flxTransfer.Rows(i).UserData Is Nothing OrElse CStr(flxTransfer(i, 9)) = "Unassigned") Then
                    Throw New InvalidUserOperationException("Line #" & i & " Does Not Have Serial / Lot Numbers Assigned.")
                End If
            Next
            If Not CheckBinQtyandRowIds() Then Exit Sub
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        ' The total is recomputed after blank lines were dropped, and it is stored in the header.
        CalcTotals()
        Dim tran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tran = cn.BeginTransaction

            ' The number is the highest intTrfDocID among documents with the same prefix, plus
            ' one, read inside the transaction. If the highest BTR document is 41, the next one is
            ' 42.
            Dim cmdNumber As New SqlClient.SqlCommand("SELECT ISNULL(MAX(intTrfDocID), 0) + 1 FROM tblInvTrfDoc WHERE strTrfDocID LIKE @SQPrefix", cn, tran)
            ' Called without an increment only to get the three prefix letters.
            cmdNumber.Parameters.AddWithValue("@SQPrefix", GetNextDocNumber().Substring(0, 3) & "%")
            lngNextDocNumber = CLng(cmdNumber.ExecuteScalar)
            ' The label now holds the full number used for every insert and posting below.
            lblDocNumber.Text = GetNextDocNumber()

            Dim InvEntry As New clInvEntry(tran, clInvEntry.InvEntryType.Adjustments, dtpBuildDate.Value, clInvEntry.eTIMSStockType.Adjustment)
            Dim intLine As Integer = 0
            For i As Integer = 1 To flxTransfer.Rows.Count - 1
                Dim decQty As Decimal = CDec(flxTransfer(i, 2))
                Dim decAmount As Decimal = CDec(flxTransfer(i, 8))
                intLine += 1
                InvEntry.Add(CStr(flxTransfer(i, 0)), cboFromLoc.Text, decQty * -1, intLine, True, decAmount * -1)
                intLine += 1
                InvEntry.Add(CStr(flxTransfer(i, 0)), cboToLoc.Text, decQty, intLine, True, decAmount)
                Dim lngBinID As Long
                ' A blank or zero bin id adds no bin entry. The From bin is tied to the outgoing
                ' line (intLine - 1) and the To bin to the incoming line.
                If Long.TryParse(CStr(flxTransfer(i, COL_FROMBINROWID)), lngBinID) AndAlso lngBinID > 0 Then
                    InvEntry.AddBinEntries(CStr(flxTransfer(i, 0)), cboFromLoc.Text, decQty * -1, intLine - 1, lngBinID)
                End If
                If Long.TryParse(CStr(flxTransfer(i, COL_TOBINROWID)), lngBinID) AndAlso lngBinID > 0 Then
                    InvEntry.AddBinEntries(CStr(flxTransfer(i, 0)), cboToLoc.Text, decQty, intLine, lngBinID)
                End If
            Next
            ' Committed before the GL loop, which reads the entries and accounts this produces.
            InvEntry.uCommitJournal(False, False)

            Dim intDepartment As Integer = 0
            ' The first four characters of the department text are its number; index 0 means none.
            If cboDepartment.SelectedIndex > 0 AndAlso PL_DepartmentsEnabled Then intDepartment = CInt(Mid$(cboDepartment.Text, 1, 4))

            If Not PL_NonIntegratedStock Then
                ' What leaves one location arrives at the other at the same amount, so the
                ' lines' own postings balance.
                With New clGLEntry(tran, dtpBuildDate.Value, PL_HomeCurrencyCode, 1, False)
                    .CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
                    .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                    .BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
                    .CustVendGenInvID = CStr(InvEntry.InvTrackingID)
                    .EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
                    .PayType = clGLEntry.JournalEntryPayType.Unclassifed
                    .Comment = txtComment.Text
                    .Source = lblDocNumber.Text
                    ' Each inventory entry gives four postings: revenue, expense, variance and
                    ' asset.
                    For i As Integer = 0 To InvEntry.EntriesCount - 1
                        .AddEntry(InvEntry(i).RevenueAccount, InvEntry(i).AmountRevenue, InvEntry(i).AmountRevenueIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        .AddEntry(InvEntry(i).ExpenseAccount, InvEntry(i).AmountExp, InvEntry(i).AmountExpIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        .AddEntry(InvEntry(i).VarianceAccount, InvEntry(i).AmountVariance, InvEntry(i).AmountVarianceIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                        .AddEntry(InvEntry(i).AssetAccount, InvEntry(i).AmountAsset, InvEntry(i).AmountAssetIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                    Next
                    .uCommit(False, False, False, 0D)
                    ' With non-integrated stock this assignment is skipped, and lngJournalID is
                    ' passed on as it stands.
                    lngJournalID = .RETURNTransJournalNumber
                End With
            End If
            ' Inventory transactions are committed after the journal so they can carry its number.
            InvEntry.uCommitInvTrans(lngJournalID, mEnums.PL_InvTrackingModuleTypes.Adjustment, lblDocNumber.Text, txtComment.Text)

            ' A header is written as not cleared and not a warehouse transfer. The order id is
            ' NULL unless an order is being converted.
            Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblInvTrfDoc (strInvTrfOrdDocID, bitCleared, strLocName, strToLocName, strTrfDocID, intTrfDocID, strUserName, dteJournalDate, strComment, dteRequiredDate, decTotal, bitWarehouseTrf) " &
                                                "VALUES (@SQOrder, 0, @SQFromLoc, @SQToLoc, @SQDocID, @SQDocNo, @SQUser, @SQDate, @SQComment, @SQRequired, @SQTotal, 0)", cn, tran)
            cmd.Parameters.AddWithValue("@SQOrder", If(String.IsNullOrEmpty(strDocToConvert), CObj(DBNull.Value), strDocToConvert))
            cmd.Parameters.AddWithValue("@SQFromLoc", cboFromLoc.Text)
            cmd.Parameters.AddWithValue("@SQToLoc", cboToLoc.Text)
            cmd.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQDocNo", lngNextDocNumber)
            cmd.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmd.Parameters.AddWithValue("@SQDate", dtpBuildDate.Value)
            cmd.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmd.Parameters.AddWithValue("@SQRequired", dtpRequiredDate.Value)
            cmd.Parameters.AddWithValue("@SQTotal", nudTotal.Value)
            cmd.ExecuteNonQuery()

            For i As Integer = 1 To flxTransfer.Rows.Count - 1
                Dim cmdLine As New SqlClient.SqlCommand("INSERT INTO tblInvTrfDocDT (decQtyRemaining, strInvTrfOrdDocID, strPartNumber, decQty, strTrfDocID, intLineNo, decUnitCost, decAmount, lngFromBinId, lngToBinId) " &
                                                        "VALUES (0, @SQOrder, @SQPart, @SQQty, @SQDocID, @SQLine, @SQUnitCost, @SQAmount, @SQFromBin, @SQToBin)", cn, tran)
                ' TryParse leaves 0 for a blank bin cell, so lines without bins store 0.
                Dim lngFromBin As Long, lngToBin As Long
                Long.TryParse(CStr(flxTransfer(i, COL_FROMBINROWID)), lngFromBin)
                Long.TryParse(CStr(flxTransfer(i, COL_TOBINROWID)), lngToBin)
                cmdLine.Parameters.AddWithValue("@SQOrder", If(String.IsNullOrEmpty(strDocToConvert), CObj(DBNull.Value), strDocToConvert))
                cmdLine.Parameters.AddWithValue("@SQPart", CStr(flxTransfer(i, 0)))
                cmdLine.Parameters.AddWithValue("@SQQty", CDec(flxTransfer(i, 2)))
                cmdLine.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)
                ' The stored line number is the grid row, not the inventory entry line.
                cmdLine.Parameters.AddWithValue("@SQLine", i)
                cmdLine.Parameters.AddWithValue("@SQUnitCost", CDec(flxTransfer(i, 7)))
                cmdLine.Parameters.AddWithValue("@SQAmount", CDec(flxTransfer(i, 8)))
                cmdLine.Parameters.AddWithValue("@SQFromBin", lngFromBin)
                cmdLine.Parameters.AddWithValue("@SQToBin", lngToBin)
                cmdLine.ExecuteNonQuery()
            Next

            ' Nothing is durable until this commit; the form is locked only after it.
            tran.Commit()

            txtComment.ReadOnly = True
            dtpBuildDate.Enabled = False
            cboFromLoc.Enabled = False
            cboToLoc.Enabled = False
            cboDepartment.Enabled = False
            flxTransfer.AllowEditing = False
            btnRecord.Enabled = False
        Catch ex As Exception
            Try
                If tran IsNot Nothing Then tran.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "Load Document"

    ''' <summary>
    ''' Shows a recorded transfer: its header and lines from tblInvTrfDoc/tblInvTrfDocDT, read
    ''' only. blnLock leaves Record off, as for every recorded document.
    ''' </summary>
    Private Sub LoadDocument(ByVal DocNumber As String, ByVal blnLock As Boolean)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT strTrfDocID, strLocName, strToLocName, dteJournalDate, ISNULL(strComment,''), ISNULL(decTotal,0) FROM tblInvTrfDoc WHERE strTrfDocID = @SQDocNumber", cn)
            cmd.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' An unknown number returns early with the form unchanged; the Finally still
                ' closes the connection.
                If Not dr.Read Then Exit Sub
                lblDocNumber.Text = CStr(dr(0))
                ' The document id is also kept in strTempGuid.
                strTempGuid = CStr(dr(0))
                ' FindStringExact returns -1 for a location no longer listed, which leaves the box
                ' with no selection.
                cboFromLoc.SelectedIndex = cboFromLoc.FindStringExact(CStr(dr(1)))
                cboToLoc.SelectedIndex = cboToLoc.FindStringExact(CStr(dr(2)))
                ' MinDate is lowered so an older document date can be shown; ResetDateCombo
                ' restores the limit later.
                If CDate(dr(3)) < dtpBuildDate.MinDate Then dtpBuildDate.MinDate = CDate(dr(3))
                dtpBuildDate.Value = CDate(dr(3))
                txtComment.Text = CStr(dr(4))
            End Using

            ' Keeps only the header row before the document's lines are added.
            flxTransfer.Rows.Count = 1
            ' Lines come back in their recorded order. The inner join leaves out lines whose item
            ' is no longer in tblInv.
            cmd = New SqlClient.SqlCommand("SELECT tblInvTrfDocDT.strPartNumber, tblInv.strDesc, tblInvTrfDocDT.decQty, tblInvTrfDocDT.decUnitCost, tblInvTrfDocDT.decAmount, ISNULL(tblInvTrfDocDT.lngFromBinId,0), ISNULL(tblInvTrfDocDT.lngToBinId,0) " &
                                           "FROM tblInvTrfDocDT INNER JOIN tblInv ON tblInvTrfDocDT.strPartNumber = tblInv.strPartNumber WHERE tblInvTrfDocDT.strTrfDocID = @SQDocNumber ORDER BY tblInvTrfDocDT.intLineNo", cn)
            cmd.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    Dim row As Row = flxTransfer.Rows.Add
                    row(0) = CStr(dr(0))
                    row(1) = CStr(dr(1))
                    row(2) = CDec(dr(2))
                    row(7) = CDec(dr(3))
                    row(8) = CDec(dr(4))
                    ' Bin ids go back into columns 14/15, where FileRecord reads them.
                    row(COL_FROMBINROWID) = CLng(dr(5))
                    row(COL_TOBINROWID) = CLng(dr(6))
                End While
            End Using
            ' The total is recomputed from the loaded lines instead of read from decTotal.
            CalcTotals()

            txtComment.ReadOnly = True
            dtpBuildDate.Enabled = False
            cboFromLoc.Enabled = False
            cboToLoc.Enabled = False
            flxTransfer.AllowEditing = False
            ' Record stays available only when blnLock is False.
            btnRecord.Enabled = Not blnLock
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

End Class
End Namespace
