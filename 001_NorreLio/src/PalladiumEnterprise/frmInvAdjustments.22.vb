' Records an inventory adjustment, internal requisition, issue or branch transfer order from the
' rows of flxAdjustment, with the three enums naming the same grid columns for different readers.
' FileRecord checks DataValid and sends every type but InternalAdjustment to FileRecordDocument.
' Both methods open the form's connection cn, run every write in one transaction, and read grid
' rows from 1 in two passes: first into a clInvEntry that WriteJournalEnrtries posts, then into
' document rows. Both methods share lngNextDocNumber, lblDocNumber and lngJournalID, commit before
' LockDownAfterRecord, roll back and show ErrorDialog on any error, and close cn in Finally.
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

#Region "Grid Columns"

    ''' <summary>
    ''' Columns of flxAdjustment by the names LoadDocument and the budget checks read, at the
    ''' positions the rest of the form reads by number (1 part, 4 quantity, 7 unit cost, 13
    ''' extended cost, 14 serial status, 15 serial flag, 20 bin id, 22 bin, 24 to 27 stock levels).
    ''' </summary>
    Private Enum ColAcc
        ReqLineNo = 0
        PartNumber = 1
        DocNumber = 2
        IssuedQty = 3
        ImpactQty = 4
        OriginalAmount = 5
        BinNumber = 6
        UOMCost = 7
        CurrentQty = 8
        CurrentUnit = 9
        NewUnit = 10
        CurrentValue = 11
        NewValue = 12
        ExtendedCost = 13
        Status = 14
        SerialNumber = 15
        QtyRemaining = 16
        NotOptional = 17
        ''' <summary>
        ''' Values jump from 17 to 20 and from 20 to 22, so columns 18, 19 and 21 have no name here;
        ''' 19 is the row key that Adjust_Cols and GridColumns name.
        ''' </summary>
        lngBinID = 20
        BinNo = 22
        EmployeeName = 23
        QtyOnHand = 24
        AvailQty = 25
        MaxLevel = 26
        QtyOnOrder = 27
        QtyRcvd = 28
        BudgetedQty = 29
        BudgetFrequency = 30
        ExistingIssuedQty = 31
        BudgetedItem = 32
    End Enum

    ''' <summary>
    ''' The same grid's columns by the names the XML issue import fills them under.
    ''' </summary>
    Private Enum Adjust_Cols
        ''' <summary>
        ''' These numbers share positions with ColAcc (4 ImpactQty, 13 ExtendedCost, 20 lngBinID, 22
        ''' BinNo, 23 EmployeeName), so a value written under one name is read under the other;
        ''' moving a column means changing both enums.
        ''' </summary>
        strPartNumber = 1
        strPartDescription = 2
        dblRequestedQty = 3
        dblIssueQty = 4
        dblQty = 5
        strBin = 6
        dblUOMConv = 7
        dblLineCost = 13
        strSerialUnique = 14
        bitIsSerialItem = 15
        bitIsSubAssembly = 16
        intRowID = 19
        intBinID = 20
        strAdjustBin = 22
        strEmpNumber = 23
    End Enum

    ''' <summary>
    ''' The grid's row key that the bin quantities for labels are matched on.
    ''' </summary>
    Private Enum GridColumns
        ''' <summary>
        ''' Same position as Adjust_Cols.intRowID.
        ''' </summary>
        colPrimaryKeyID = 19
    End Enum

#End Region

#Region "Record"

    ''' <summary>
    ''' Records an adjustment: after DataValid, in one transaction, each line moves stock (and,
    ''' for a revaluation, value only) through clInvEntry, WriteJournalEnrtries posts the journal
    ''' and the inventory transaction, then the header, lines and centre allocations are written
    ''' under the next free IAJ number. clInvEntry refuses stock below zero when the company does
    ''' not allow negative inventory; any error rolls everything back and shows a dialog.
    ''' </summary>
    Private Sub FileRecord()

        ' DataValid runs before any transaction is begun, so a refusal leaves nothing to roll
        ' back.
        If Not DataValid() Then Exit Sub

        ' Requisitions, issues and transfer orders take the separate path; only InternalAdjustment
        ' continues below.
        If AdjustmentType <> mEnums.PL_AdjustmentDocType.InternalAdjustment Then
            FileRecordDocument()
            Exit Sub
        End If

        Dim tran As SqlClient.SqlTransaction = Nothing

        Try
            ' cn may already be open when this runs; Finally closes it whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            tran = cn.BeginTransaction

            ' The number shown when the form opened is only a preview: take the next free one.
            Dim cmdNumber As New SqlClient.SqlCommand("SELECT ISNULL(MAX(intAdjDocID), 0) + 1 FROM tblInvAdjDoc", cn, tran)
            ' Example: if the highest intAdjDocID is 41 this reads 42; on an empty table ISNULL
            ' gives 0 + 1 = 1. The read runs on the transaction with the inserts.
            lngNextDocNumber = CLng(cmdNumber.ExecuteScalar)
            ' The label is refreshed after lngNextDocNumber is set, and its text is the
            ' strAdjDocID that the header, every line and the centre entries are written under.
            lblDocNumber.Text = GetNextDocNumber()

            Dim intDepartment As Integer = 0
            ' The first entry (index 0) never sets a department. The code is the first four
            ' characters of the combo text, so text starting "0120" gives 120; text that is not
            ' numeric there makes CInt throw and the record rolls back.
            If cboDepartment.SelectedIndex > 0 AndAlso PL_DepartmentsEnabled Then
                intDepartment = CInt(Mid$(cboDepartment.Text, 1, 4))
            End If

            ' One clInvEntry collects every line; each entry gets the row index i, the same number
            ' written as intLineNo in the second pass.
            Dim InvEntry As New clInvEntry(tran, clInvEntry.InvEntryType.Adjustments, dtpBuildDate.Value, clInvEntry.eTIMSStockType.Adjustment)

            ' Row 0 is the header row; lines start at row 1.
            For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                ' A cell holding text that is not a number makes CDec throw, which rolls the whole
                ' record back through Catch.
                Dim decQty As Decimal = CDec(flxAdjustment(i, ColAcc.ImpactQty))
                ' Example for a revaluation: CurrentValue 500 and NewValue 450 pass quantity 0 and
                ' amount -50.
                If optRevaluation.Checked Then
                    ' Value only: the difference between the new and the current value.
                    InvEntry.Add(CStr(flxAdjustment(i, ColAcc.PartNumber)), cboLocation.Text, 0D, i, True,
                                 CDec(flxAdjustment(i, ColAcc.NewValue)) - CDec(flxAdjustment(i, ColAcc.CurrentValue)),
                                 StockRevaluation:=True)
                Else
                    ' Stock moves at the line's amount (for stock out the grid's cost is the
                    ' average cost), which WriteJournalEnrtries posts to the write-off account.
                    InvEntry.Add(CStr(flxAdjustment(i, ColAcc.PartNumber)), cboLocation.Text, decQty, i, True, CDec(flxAdjustment(i, ColAcc.ExtendedCost)))
                End If

                Dim lngBinID As Long
                ' A bin entry needs a non-zero quantity and a bin id above zero; a blank or
                ' unparsable cell leaves lngBinID at 0 and skips it.
                If decQty <> 0 AndAlso Long.TryParse(CStr(flxAdjustment(i, ColAcc.lngBinID)), lngBinID) AndAlso lngBinID > 0 Then
                    InvEntry.AddBinEntries(CStr(flxAdjustment(i, ColAcc.PartNumber)), cboLocation.Text, decQty, i, lngBinID)
                End If
            Next

            ' Commits the stock (refusing negative stock when the company forbids it), the
            ' journal and the inventory transaction; sets lngJournalID.
            WriteJournalEnrtries(tran, InvEntry, intDepartment)

            ' No column list: the values follow tblInvAdjDoc's column order.
            Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblInvAdjDoc VALUES (@SQstrAdjDocID,@SQintAdjDocID,@SQlngInvTrackID,@SQlngJourID,@SQdteSystemDate,@SQdteJournalDate,@SQstrUserName,@SQstrLocName,@SQstrComment,@SQintAccount,@SQdecTotal,@SQintDept,@SQstrFileName,@SQbitRevaluation,@SQbitStockCount,@SQbitActual,@SQbitSetQtyZero)", cn, tran)
            cmd.Parameters.AddWithValue("@SQstrAdjDocID", lblDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQintAdjDocID", lngNextDocNumber)
            ' InvTrackingID is read after WriteJournalEnrtries, which posts the inventory
            ' transaction.
            cmd.Parameters.AddWithValue("@SQlngInvTrackID", InvEntry.InvTrackingID)
            cmd.Parameters.AddWithValue("@SQlngJourID", lngJournalID)
            cmd.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
            cmd.Parameters.AddWithValue("@SQdteJournalDate", dtpBuildDate.Value)
            cmd.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
            cmd.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
            cmd.Parameters.AddWithValue("@SQstrComment", txtComment.Text)
            cmd.Parameters.AddWithValue("@SQintAccount", GetAccountNumber(txtAcctNumber.Text))
            cmd.Parameters.AddWithValue("@SQdecTotal", nudTotal.Value)
            ' Department 0 means none and is stored as NULL, matching the SelectedIndex test
            ' above.
            If intDepartment = 0 Then
                cmd.Parameters.AddWithValue("@SQintDept", DBNull.Value)
            Else
                cmd.Parameters.AddWithValue("@SQintDept", intDepartment)
            End If
            ' File name and set-quantity-to-zero are stored as NULL and the stock-count and actual
            ' flags as False for an adjustment recorded here; only the revaluation flag follows
            ' the form.
            cmd.Parameters.AddWithValue("@SQstrFileName", DBNull.Value)
            cmd.Parameters.AddWithValue("@SQbitRevaluation", optRevaluation.Checked)
            cmd.Parameters.AddWithValue("@SQbitStockCount", False)
            cmd.Parameters.AddWithValue("@SQbitActual", False)
            cmd.Parameters.AddWithValue("@SQbitSetQtyZero", DBNull.Value)
            cmd.ExecuteNonQuery()

            ' Lines are written in a second pass over the same rows, so intLineNo i matches the
            ' line number given to clInvEntry in the first pass.
            For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                ' No column list: the values follow tblInvAdjDocDT's column order.
                Dim cmdLine As New SqlClient.SqlCommand("INSERT INTO tblInvAdjDocDT VALUES (@SQstrAdjDocID,@SQintLineNo,@SQstrPartNumber,@SQdecQty,@SQdecUnitCost,@SQdecAmount,@SQlngBinID,@SQdecOnHand,@SQdecValue,@SQdecNewValue)", cn, tran)
                Dim lngBinID As Long
                ' The result is ignored: a blank or non-numeric bin cell stores bin id 0.
                Long.TryParse(CStr(flxAdjustment(i, ColAcc.lngBinID)), lngBinID)
                cmdLine.Parameters.AddWithValue("@SQstrAdjDocID", lblDocNumber.Text)
                cmdLine.Parameters.AddWithValue("@SQintLineNo", i)
                cmdLine.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment(i, ColAcc.PartNumber)))
                cmdLine.Parameters.AddWithValue("@SQdecQty", CDec(flxAdjustment(i, ColAcc.ImpactQty)))
                cmdLine.Parameters.AddWithValue("@SQdecUnitCost", CDec(flxAdjustment(i, ColAcc.UOMCost)))
                cmdLine.Parameters.AddWithValue("@SQdecAmount", CDec(flxAdjustment(i, ColAcc.ExtendedCost)))
                cmdLine.Parameters.AddWithValue("@SQlngBinID", lngBinID)
                ' Only revaluations keep the on-hand quantity and the current and new values;
                ' other lines store zeros in those three columns.
                If optRevaluation.Checked Then
                    cmdLine.Parameters.AddWithValue("@SQdecOnHand", CDec(flxAdjustment(i, ColAcc.CurrentQty)))
                    cmdLine.Parameters.AddWithValue("@SQdecValue", CDec(flxAdjustment(i, ColAcc.CurrentValue)))
                    cmdLine.Parameters.AddWithValue("@SQdecNewValue", CDec(flxAdjustment(i, ColAcc.NewValue)))
                Else
                    cmdLine.Parameters.AddWithValue("@SQdecOnHand", 0D)
                    cmdLine.Parameters.AddWithValue("@SQdecValue", 0D)
                    cmdLine.Parameters.AddWithValue("@SQdecNewValue", 0D)
                End If
                cmdLine.ExecuteNonQuery()
            Next

            ' Serial numbers and centre entries are written inside the same transaction, so a
            ' failure in either also undoes the stock, the journal and the document rows.
            UpdateSerialNumbersIfRequired(tran)
            WriteCenterEntries(tran, lblDocNumber.Text)

            tran.Commit()

            ' Skipped on any error, since the exception jumps to Catch before this line.
            LockDownAfterRecord()

            ' blnCenterCalledByAuto is set before PerformClick so the menu's handler can see the
            ' click was raised here, after the commit, and not by the user.
            If blnAutoCenters Or blnCenterAllocPerc Then
                blnCenterCalledByAuto = True
                mnuAdjCenters.PerformClick()
            End If
        Catch ex As Exception
            Try
                ' The rollback has its own Try so an error from it does not replace the original
                ' exception shown next.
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

    ''' <summary>
    ''' Records an internal requisition (tblInvIntReqDoc/DT), an issue (tblInvIssReqDoc/DT/DTBin:
    ''' the lines leave stock to the account through clInvEntry, one journal) or a branch transfer
    ''' order (tblInvTrfOrdDoc/DT), as LoadDocument reads them back, under the next number the
    ''' number lookup reads; a reopened requisition or order is written again under its own number.
    ''' An issue converted from a requisition (strDocToConvert) clears the requisition and names the
    ''' issue on it.
    ''' </summary>
    Private Sub FileRecordDocument()

        ' An issue is the only type here that moves stock and posts a journal; requisitions and
        ' transfer orders write document rows only.
        Dim blnIssue As Boolean = (AdjustmentType = mEnums.PL_AdjustmentDocType.IssueRequisition)
        ' Table, id column and number column start as the transfer order's. strTable later picks
        ' the header INSERT, decides the line columns and, with "DT" appended, names the line
        ' table.
        Dim strTable As String = "tblInvTrfOrdDoc", strID As String = "strInvTrfOrdDocID", strNumber As String = "intTrfOrdDocID"
        If AdjustmentType = mEnums.PL_AdjustmentDocType.InternalRequisition Then
            strTable = "tblInvIntReqDoc" : strID = "strInvIntReqDocID" : strNumber = "intIntReqDocID"
        ElseIf blnIssue Then
            strTable = "tblInvIssReqDoc" : strID = "strInvIssReqDocID" : strNumber = "intInvIssReqDocID"
        End If

        Dim tran As SqlClient.SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tran = cn.BeginTransaction

            Dim strSource As String = ""
            ' Finds an existing document under the label's id, which is how a reopened requisition
            ' or order is recognised.
            Dim cmdNumber As New SqlClient.SqlCommand("SELECT " & strNumber & " FROM " & strTable & " WHERE " & strID & " = @SQDocNumber", cn, tran)
            cmdNumber.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            ' An issue never runs the lookup, so it always takes a new number.
            Dim oNumber As Object = If(blnIssue, Nothing, cmdNumber.ExecuteScalar)
            ' A reopened requisition or order keeps its number; its header and lines are deleted
            ' so the inserts below rewrite it whole, and a failure rolls the deletes back with
            ' everything else.
            If oNumber IsNot Nothing AndAlso oNumber IsNot DBNull.Value Then
                lngNextDocNumber = CLng(oNumber)
                For Each strDelete As String In {strTable, strTable & "DT"}
                    Dim cmdDelete As New SqlClient.SqlCommand("DELETE FROM " & strDelete & " WHERE " & strID & " = @SQDocNumber", cn, tran)
                    cmdDelete.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
                    cmdDelete.ExecuteNonQuery()
                Next
            Else
                ' Only a new issue records its source requisition; for other types strSource stays
                ' empty and the update at the end is skipped.
                If blnIssue Then strSource = strDocToConvert
                ' Example: a highest intIntReqDocID of 7 gives 8; an empty table gives 1.
                cmdNumber.CommandText = "SELECT ISNULL(MAX(" & strNumber & "), 0) + 1 FROM " & strTable
                lngNextDocNumber = CLng(cmdNumber.ExecuteScalar)
                lblDocNumber.Text = GetNextDocNumber()
            End If

            Dim intDepartment As Integer = 0
            If cboDepartment.SelectedIndex > 0 AndAlso PL_DepartmentsEnabled Then
                intDepartment = CInt(Mid$(cboDepartment.Text, 1, 4))
            End If

            ' Stays 0 for requisitions and transfer orders, which post no stock.
            Dim lngInvTrackID As Long = 0
            If blnIssue Then
                ' The issued lines leave stock at their amount, posted against the account.
                Dim InvEntry As New clInvEntry(tran, clInvEntry.InvEntryType.Adjustments, dtpBuildDate.Value, clInvEntry.eTIMSStockType.Adjustment)
                For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                    Dim decQty As Decimal = CDec(flxAdjustment(i, ColAcc.ImpactQty))
                    ' Quantity and amount are negated, so a line of 3 at amount 45 is entered as
                    ' -3 and -45.
                    InvEntry.Add(CStr(flxAdjustment(i, ColAcc.PartNumber)), cboLocation.Text, -decQty, i, True, -CDec(flxAdjustment(i, ColAcc.ExtendedCost)))
                    Dim lngBinID As Long
                    If decQty <> 0 AndAlso Long.TryParse(CStr(flxAdjustment(i, ColAcc.lngBinID)), lngBinID) AndAlso lngBinID > 0 Then
                        InvEntry.AddBinEntries(CStr(flxAdjustment(i, ColAcc.PartNumber)), cboLocation.Text, -decQty, i, lngBinID)
                    End If
                Next
                WriteJournalEnrtries(tran, InvEntry, intDepartment)
                lngInvTrackID = InvEntry.InvTrackingID
            End If

            ' Every parameter below is added whatever the type; each INSERT text uses only its own
            ' subset of them.
            Dim cmd As New SqlClient.SqlCommand("", cn, tran)
            Select Case strTable
                Case "tblInvIntReqDoc"
                    ' bitCleared starts at 0; the update at the end of this method sets it to 1
                    ' when an issue converts the requisition.
                    cmd.CommandText = "INSERT INTO tblInvIntReqDoc (strInvIntReqDocID, intIntReqDocID, dteJournalDate, dteSystemDate, bitCleared, strLocName, intAccount, strUserName, strEmpNumber, intDept, strComment, decTotal, strIssueType, strReasonCode) VALUES (@SQDocNumber, @SQNumber, @SQdteJournalDate, @SQdteSystemDate, 0, @SQstrLocName, @SQintAccount, @SQstrUserName, @SQstrEmpNumber, @SQintDept, @SQstrComment, @SQdecTotal, @SQstrIssueType, @SQstrReasonCode)"
                Case "tblInvIssReqDoc"
                    ' The issue header has no system date column but keeps the tracking and
                    ' journal ids posted above.
                    cmd.CommandText = "INSERT INTO tblInvIssReqDoc (strInvIssReqDocID, intInvIssReqDocID, dteJournalDate, bitCleared, strLocName, intAccount, strUserName, strEmpNumber, intDept, strComment, decTotal, strIssueType, strReasonCode, lngInvTrackID, lngJourID) VALUES (@SQDocNumber, @SQNumber, @SQdteJournalDate, 0, @SQstrLocName, @SQintAccount, @SQstrUserName, @SQstrEmpNumber, @SQintDept, @SQstrComment, @SQdecTotal, @SQstrIssueType, @SQstrReasonCode, @SQlngInvTrackID, @SQlngJourID)"
                Case Else
                    cmd.CommandText = "INSERT INTO tblInvTrfOrdDoc (strInvTrfOrdDocID, intTrfOrdDocID, dteJournalDate, dteSystemDate, bitCleared, strLocName, intAccount, strUserName, intDept, strComment, decTotal, strToLocName, dteReceivingDate, strDelMethodCode) VALUES (@SQDocNumber, @SQNumber, @SQdteJournalDate, @SQdteSystemDate, 0, @SQstrLocName, @SQintAccount, @SQstrUserName, @SQintDept, @SQstrComment, @SQdecTotal, @SQstrToLocName, @SQdteReceivingDate, @SQstrDelMethodCode)"
            End Select
            cmd.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQNumber", lngNextDocNumber)
            cmd.Parameters.AddWithValue("@SQdteJournalDate", dtpBuildDate.Value)
            cmd.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
            cmd.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
            cmd.Parameters.AddWithValue("@SQintAccount", GetAccountNumber(txtAcctNumber.Text))
            cmd.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
            ' A blank or whitespace employee number is stored as NULL.
            cmd.Parameters.AddWithValue("@SQstrEmpNumber", If(String.IsNullOrWhiteSpace(txtEmpNumber.Text), CObj(DBNull.Value), txtEmpNumber.Text))
            cmd.Parameters.AddWithValue("@SQintDept", If(intDepartment = 0, CObj(DBNull.Value), intDepartment))
            cmd.Parameters.AddWithValue("@SQstrComment", txtComment.Text)
            cmd.Parameters.AddWithValue("@SQdecTotal", nudTotal.Value)
            ' The two-argument If gives SelectedValue, or NULL when nothing is selected.
            cmd.Parameters.AddWithValue("@SQstrIssueType", If(cmdStatusTypes.SelectedValue, CObj(DBNull.Value)))
            cmd.Parameters.AddWithValue("@SQstrReasonCode", If(cboRequisitionReason.SelectedValue, CObj(DBNull.Value)))
            cmd.Parameters.AddWithValue("@SQlngInvTrackID", lngInvTrackID)
            cmd.Parameters.AddWithValue("@SQlngJourID", lngJournalID)
            cmd.Parameters.AddWithValue("@SQstrToLocName", cboToLoc.Text)
            cmd.Parameters.AddWithValue("@SQdteReceivingDate", dtpRequiredDate.Value)
            cmd.Parameters.AddWithValue("@SQstrDelMethodCode", If(cboDelMethods.SelectedValue, CObj(DBNull.Value)))
            cmd.ExecuteNonQuery()

            ' A transfer order's lines all remain to be transferred; an issue keeps what was asked.
            Dim strLineColumns As String = ", strEmpNumber) VALUES (@SQDocNumber, @SQintLineNo, @SQstrPartNumber, @SQdecQty, @SQdecUnitCost, @SQdecAmount, @SQstrEmpNumber)"
            ' strLineColumns completes the column list and values after the six shared columns;
            ' the value set above is the requisition's.
            If blnIssue Then
                strLineColumns = ", strEmpNumber, decReqQty) VALUES (@SQDocNumber, @SQintLineNo, @SQstrPartNumber, @SQdecQty, @SQdecUnitCost, @SQdecAmount, @SQstrEmpNumber, @SQdecReqQty)"
            ElseIf strTable = "tblInvTrfOrdDoc" Then
                ' @SQdecQty is bound three more times, so decQtyRemaining, decStockQty and
                ' decStockQtyRemain all start equal to the line quantity, e.g. 5, 5 and 5.
                strLineColumns = ", decQtyRemaining, decStockQty, decStockQtyRemain) VALUES (@SQDocNumber, @SQintLineNo, @SQstrPartNumber, @SQdecQty, @SQdecUnitCost, @SQdecAmount, @SQdecQty, @SQdecQty, @SQdecQty)"
            End If

            For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                ' With an issue this reads INSERT INTO tblInvIssReqDocDT (strInvIssReqDocID,
                ' intLineNo, strPartNumber, decQty, decUnitCost, decAmount, strEmpNumber,
                ' decReqQty).
                Dim cmdLine As New SqlClient.SqlCommand("INSERT INTO " & strTable & "DT (" & strID & ", intLineNo, strPartNumber, decQty, decUnitCost, decAmount" & strLineColumns, cn, tran)
                cmdLine.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
                cmdLine.Parameters.AddWithValue("@SQintLineNo", i)
                cmdLine.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxAdjustment(i, ColAcc.PartNumber)))
                cmdLine.Parameters.AddWithValue("@SQdecQty", CDec(flxAdjustment(i, ColAcc.ImpactQty)))
                cmdLine.Parameters.AddWithValue("@SQdecUnitCost", CDec(flxAdjustment(i, ColAcc.UOMCost)))
                cmdLine.Parameters.AddWithValue("@SQdecAmount", CDec(flxAdjustment(i, ColAcc.ExtendedCost)))
                ' With employees at line level each line keeps the employee named in its column 23,
                ' as LoadDocument shows it; other lines keep the header's.
                Dim strEmpNumber As String = txtEmpNumber.Text
                ' An empty cell or "-- None --" keeps the header's employee number.
                If blnEmpLineLevel AndAlso Len(CStr(flxAdjustment(i, ColAcc.EmployeeName))) > 0 AndAlso CStr(flxAdjustment(i, ColAcc.EmployeeName)) <> "-- None --" Then
                    Dim cmdEmp As New SqlClient.SqlCommand("SELECT strEmpNumber FROM tblEmployees WHERE strEmpName = @SQEmpName", cn, tran)
                    cmdEmp.Parameters.AddWithValue("@SQEmpName", CStr(flxAdjustment(i, ColAcc.EmployeeName)))
                    ' When no employee has that name ExecuteScalar returns Nothing, CStr keeps it
                    ' Nothing and the line stores NULL; with several matches the first row
                    ' returned is used.
                    strEmpNumber = CStr(cmdEmp.ExecuteScalar)
                End If
                cmdLine.Parameters.AddWithValue("@SQstrEmpNumber", If(String.IsNullOrWhiteSpace(strEmpNumber), CObj(DBNull.Value), strEmpNumber))
                Dim decReqQty As Decimal
                ' Bound for every type but named only in the issue's column list; an empty or
                ' non-numeric cell gives 0.
                Decimal.TryParse(CStr(flxAdjustment(i, ColAcc.IssuedQty)), decReqQty)
                cmdLine.Parameters.AddWithValue("@SQdecReqQty", decReqQty)
                cmdLine.ExecuteNonQuery()

                Dim lngBinID As Long
                ' Bin rows are written only for issues with a bin id above zero; unlike the stock
                ' entries above they do not test for a zero quantity.
                If blnIssue AndAlso Long.TryParse(CStr(flxAdjustment(i, ColAcc.lngBinID)), lngBinID) AndAlso lngBinID > 0 Then
                    Dim cmdBin As New SqlClient.SqlCommand("INSERT INTO tblInvIssReqDocDTBin (strInvIssReqDocID, intLineNo, lngBinId, decQty) VALUES (@SQDocNumber, @SQintLineNo, @SQlngBinId, @SQdecQty)", cn, tran)
                    cmdBin.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
                    cmdBin.Parameters.AddWithValue("@SQintLineNo", i)
                    cmdBin.Parameters.AddWithValue("@SQlngBinId", lngBinID)
                    cmdBin.Parameters.AddWithValue("@SQdecQty", CDec(flxAdjustment(i, ColAcc.ImpactQty)))
                    cmdBin.ExecuteNonQuery()
                End If
            Next

            If Not String.IsNullOrEmpty(strSource) Then
                ' Clears the converted requisition and names this issue on it, in the same
                ' transaction as the issue itself.
                Dim cmdSource As New SqlClient.SqlCommand("UPDATE tblInvIntReqDoc SET strInvIssReqDocID = @SQIssue, bitCleared = 1 WHERE strInvIntReqDocID = @SQDocNumber", cn, tran)
                cmdSource.Parameters.AddWithValue("@SQIssue", lblDocNumber.Text)
                cmdSource.Parameters.AddWithValue("@SQDocNumber", strSource)
                cmdSource.ExecuteNonQuery()
            End If

            tran.Commit()

            ' Reached only after the commit succeeds.
            LockDownAfterRecord()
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

End Class
End Namespace
