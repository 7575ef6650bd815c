' Records an inventory adjustment or requisition document from this form. The record button and
' menu item share one handler that blocks re-entry, checks dates on stock requisitions and then
' calls FileRecord. DataValid checks the header fields and every filled grid row, applies
' bin-location security against the open connection, then drops blank and zero-quantity rows.
' WriteJournalEnrtries commits the inventory journal and builds the general-ledger journal inside
' the caller's transaction. It then writes the inventory transactions against the journal number
' it obtained.
Option Explicit On

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.BusinessService
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

#Region "Private Members"

#End Region

    ''' <summary>
    ''' Both blnRecordInProgress and the button's Tag act as re-entry guards, so a second click or
    ''' menu selection during a save returns at once. The Finally block clears both and restores the
    ''' cursor on every path, including the early Exit Sub on a bad date and any swallowed
    ''' exception.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then Exit Sub
        Try
            blnRecordInProgress = True
            btnRecord.Tag = "Record"
            Me.Cursor = Cursors.WaitCursor
            If AdjustmentType = mEnums.PL_AdjustmentDocType.StockRequisition Then
                ' Both dates are formatted as yyyy-MM-dd strings with the time forced to midnight,
                ' so ordinary string comparison orders them by calendar day. For example,
                ' "2023-05-01 00:00:00" sorts before "2023-05-02 00:00:00", and differing times of
                ' day on the same date do not count.
                If dtpRequiredDate.Value.ToString("yyyy-MM-dd 00:00:00") < dtpBuildDate.Value.ToString("yyyy-MM-dd 00:00:00") Then
                    MessageBox.Show("Required Date Cannot Be Before Transaction Date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            End If
            ' The save is reached only for non-requisition types or when the required date is on
            ' or after the transaction date; any exception from it is caught and ignored.
            FileRecord()
        Catch
            'silent exit
        Finally
            Me.Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try
    End Sub

    Private Sub btnProject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProject.Click
        'Open a new instance of frmProjectsAllocations class with the
        'necessary arguments.
        Try
            Dim ProjectAlloc As frmProjectsAllocations
            ' Each of the three supported document types maps to the matching allocation type,
            ' keyed on the current document number. Any other type throws, so ProjectAlloc is
            ' always assigned before ShowDialog and the error reaches the user through
            ' ErrorDialog.
            Select Case AdjustmentType
                Case mEnums.PL_AdjustmentDocType.InternalAdjustment
                    ProjectAlloc = New frmProjectsAllocations(lblDocNumber.Text, frmProjectsAllocations.ProjAllocationType.Adjustment)
                Case mEnums.PL_AdjustmentDocType.InternalRequisition
                    ProjectAlloc = New frmProjectsAllocations(lblDocNumber.Text, frmProjectsAllocations.ProjAllocationType.InternalRequisition)
                Case mEnums.PL_AdjustmentDocType.PurchaseRequ
                    ProjectAlloc = New frmProjectsAllocations(lblDocNumber.Text, frmProjectsAllocations.ProjAllocationType.IssueRequisition)
                Case Else
                    Throw New ArgumentException("Document type unknown for allocation to project.")
            End Select
            ProjectAlloc.ShowDialog(Me)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#Region "Private Procedures"

    ''' <summary>
    ''' Returns True only when every check passes. On the first failing check it shows the error and
    ''' returns Nothing, which a Boolean function yields as False. The grid may be changed even on
    ''' failure, because the cleanup pass runs before the final empty-grid check.
    ''' </summary>
    Private Function DataValid() As Boolean

        Me.Cursor = Cursors.WaitCursor
        Try
            If Len(txtAcctNumber.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Select an Expense Account.")
            End If

            If cboLocation.SelectedIndex < 0 Then
                Throw New InvalidUserOperationException("Please Select a Location.")
            End If

            ' Commits any cell still being edited, so the values read below reflect what the user
            ' typed.
            flxAdjustment.FinishEditing()

            ' The connection is opened here only for the bin-security queries inside the loop; the
            ' Finally block closes it whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Row 0 is the header row. Rows whose column 1 is empty are skipped here and removed
            ' in the cleanup pass below.
            For lRowCount As Integer = 1 To flxAdjustment.Rows.Count - 1
                If Len(CStr(flxAdjustment(lRowCount, 1))) > 0 Then
                    'Adjustment Quantity is either 0 or Blank.
                    If CDec(flxAdjustment(lRowCount, 4)) = 0 And optRevaluation.Checked = False Then
                        Throw New InvalidUserOperationException("Line #" & lRowCount & " has no quantity for adjustment.")
                    End If

                    'Bin Number or Bin Location are either 0 or Nothing.
                    If AdjustmentType = 1 OrElse AdjustmentType = 3 Then
                        ' The bin check applies only when bins are enabled system-wide and the
                        ' adjustment type is 1 or 3. A cell holding Nothing or an empty string
                        ' fails it.
                        If mSystemVariables.PL_BinAllow AndAlso (flxAdjustment(lRowCount, 22) Is Nothing OrElse Len(CStr(flxAdjustment(lRowCount, 22))) <= 0) Then
                            Throw New InvalidUserOperationException("Line #" & lRowCount & " has no bin assigned.")
                        End If
                    End If

                    'If Serial / Lot Enforced is True and the userdata property within the tag was either Nothing or empty then
                    'throw error that the row has not been dirty.
                    If CBool(flxAdjustment(lRowCount, 15)) And ((CType(flxAdjustment.Rows(lRowCount), C1.Win.C1FlexGrid.RowCol).UserData Is Nothing) Or flxAdjustment(lRowCount, 14) = "Unassigned") Then
                        ' Column 15 marks the item as serial/lot tracked. A tracked row fails if
                        ' its row UserData was never set or column 14 still reads "Unassigned".
                        Throw New InvalidUserOperationException("Line #" & lRowCount & " Does Not Have Serial / Lot Numbers Assigned.")
                    End If

                    ' These checks apply only to revaluations of internal adjustments. Columns 8
                    ' and 12 must not have opposite signs, so on-hand -5 with new value 100 is
                    ' rejected, while on-hand 0 passes the sign tests but fails the zero-quantity
                    ' check above.
                    If AdjustmentType = mEnums.PL_AdjustmentDocType.InternalAdjustment And optRevaluation.Checked = True Then
                        'On Hand Quantity and New Value are both 0.
                        If CDec(flxAdjustment(lRowCount, 8)) = 0 Then
                            Throw New InvalidUserOperationException("Line #" & lRowCount & " has no On Hand Quantity to process.")
                        End If

                        If CDec(flxAdjustment(lRowCount, 13)) = 0 Then
                            Throw New InvalidUserOperationException("Line #" & lRowCount & " has no Adjusted Value to process.")
                        End If

                        'The user is trying to adjust a negative on hand qty to a positive value.
                        If CDec(flxAdjustment(lRowCount, 8)) < 0 And CDec(flxAdjustment(lRowCount, 12)) > 0 Then
                            Throw New InvalidUserOperationException("Line #" & lRowCount & " cannot contain a Negative On Hand Quantity with a Positive Value.")
                        End If

                        'The user is trying to adjust a positive on hand qty to a negative value.
                        If CDec(flxAdjustment(lRowCount, 8)) > 0 And CDec(flxAdjustment(lRowCount, 12)) < 0 Then
                            Throw New InvalidUserOperationException("Line #" & lRowCount & " cannot contain a Positive On Hand Quantity with a Negative Value.")
                        End If

                        ' When negative inventory is allowed, a negative new value is accepted
                        ' only if blnNegInvMovingAvg is set. When negative inventory is not
                        ' allowed, any negative new value is rejected.
                        If blnAllowNegInv Then
                            If Not blnNegInvMovingAvg And CDec(flxAdjustment(lRowCount, 12)) < 0 Then
                                Throw New InvalidUserOperationException("Line #" & lRowCount & " cannot contain a Negative New Value when Negative Inventory has been Activated with Show Cost As Zero.")
                            End If
                        Else
                            If CDec(flxAdjustment(lRowCount, 12)) < 0 Then
                                Throw New InvalidUserOperationException("Line #" & lRowCount & " cannot contain a Negative New Value when Negative Inventory has not been Activated.")
                            End If
                        End If
                    End If

                    ' Bin security is opt-in per bin: if tblInvLocBinSec has no rows for this
                    ' location and bin, anyone may use it. Once any row exists, the current user
                    ' must have a row of their own, or a UserPrivilegeException stops validation.
                    If Not String.IsNullOrEmpty(CStr(flxAdjustment(lRowCount, 6))) Then
                        Dim binSecCommand As New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", cn)
                        binSecCommand.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                        binSecCommand.Parameters.AddWithValue("@SQBinLocCode", CStr(flxAdjustment(lRowCount, 6)))
                        If CInt(binSecCommand.ExecuteScalar) > 0 Then
                            Dim userBinSecCommand As New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", cn)
                            userBinSecCommand.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
                            userBinSecCommand.Parameters.AddWithValue("@SQUserID", PL_oCurrentUser.UserName)
                            userBinSecCommand.Parameters.AddWithValue("@SQBinLocCode", CStr(flxAdjustment(lRowCount, 6)))
                            If CInt(userBinSecCommand.ExecuteScalar) = 0 Then
                                Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & CStr(flxAdjustment(lRowCount, 6)))
                            End If
                        End If
                    End If
                End If
            Next

            'Final Pass to remove 0 quantity rows from grid.
            For lRowCount As Integer = flxAdjustment.Rows.Count - 1 To 1 Step -1
                ' The loop walks from the bottom up, so removing a row never shifts rows that have
                ' not yet been visited. Rows with no column-1 value go, and so do zero-quantity
                ' rows unless this is a revaluation, matching the quantity rule above.
                If Len(CStr(flxAdjustment(lRowCount, 1))) = 0 Then
                    flxAdjustment.Rows.Remove(lRowCount)
                ElseIf CDec(flxAdjustment(lRowCount, 4)) = 0 And optRevaluation.Checked = False Then
                    flxAdjustment.Rows.Remove(lRowCount)
                End If
            Next

            ' A count of 1 means only the header row survived the cleanup.
            ' ValidateGridAddNewIfNeeded is called before raising the error.
            If flxAdjustment.Rows.Count = 1 Then
                ValidateGridAddNewIfNeeded()
                Throw New InvalidUserOperationException("No valid items were found to process.")
            End If

            Me.Cursor = Cursors.Default

            Return True

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.Cursor = Cursors.Default
            Return Nothing
        Finally
            Try
                ' Closing failures are ignored so they cannot replace the validation result or the
                ' error already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'silent
            End Try
        End Try

    End Function

    Private Sub WriteJournalEnrtries(ByRef Trans As SqlClient.SqlTransaction, ByRef oInvEntries As clInvEntry,
                                     ByVal intDepartment As Integer)

        ' The inventory side's journal commit runs before its entry counts, amounts and
        ' InvTrackingID are read to build the ledger lines below.
        oInvEntries.uCommitJournal(False, optRevaluation.Checked)

        ' The ledger entry joins the caller's transaction and is dated with the build date in the
        ' home currency.
        With New clGLEntry(Trans, dtpBuildDate.Value, mSystemVariables.PL_HomeCurrencyCode, 1, False)

            'Set the journal tracking and type details.
            .CallingModule = clGLEntry.JournalModule.aecjm_InventoryAndServices
            .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc

            'Set the Bank Recon Type
            .BankReconType = clGLEntry.BankReconTransModuleTypes.Inventory
            .CustVendGenInvID = CStr(oInvEntries.InvTrackingID)
            .EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
            .PayType = clGLEntry.JournalEntryPayType.Unclassifed
            .Comment = txtComment.Text
            .Source = lblDocNumber.Text

            ' The third AddEntry argument is the credit flag, as the per-line calls below show.
            ' Add entries therefore post credits to the account typed on the form, and remove
            ' entries post debits to it, all tagged with the document number and department.
            For I As Integer = 0 To oInvEntries.AddEntriesCount - 1
                .AddEntry(GetAccountNumber(txtAcctNumber.Text), oInvEntries.AddEntries(I).SpecifiedValue, True, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
            Next

            For I As Integer = 0 To oInvEntries.RemoveEntriesCount - 1
                .AddEntry(GetAccountNumber(txtAcctNumber.Text), oInvEntries.RemoveEntries(I).SpecifiedValue, False, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
            Next

            ' Each inventory line contributes revenue, expense and variance legs with their own
            ' credit flags. The asset leg is added only when stock is integrated with the ledger.
            For I As Integer = 0 To oInvEntries.EntriesCount - 1
                .AddEntry(oInvEntries(I).RevenueAccount, oInvEntries(I).AmountRevenue, oInvEntries(I).AmountRevenueIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                .AddEntry(oInvEntries(I).ExpenseAccount, oInvEntries(I).AmountExp, oInvEntries(I).AmountExpIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                .AddEntry(oInvEntries(I).VarianceAccount, oInvEntries(I).AmountVariance, oInvEntries(I).AmountVarianceIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
                If Not mSystemVariables.PL_NonIntegratedStock Then .AddEntry(oInvEntries(I).AssetAccount, oInvEntries(I).AmountAsset, oInvEntries(I).AmountAssetIsCredit, lblDocNumber.Text, intDepartment, 0D, "", False, "", 0D, False, False, "", False)
            Next

            'With Integrations we want to make sure we write the journal here.
            If mSystemVariables.PL_NonIntegratedStock = False Then
                ' The journal is committed only for integrated stock. Otherwise lngJournalID keeps
                ' whatever value it already held and is passed unchanged to the inventory
                ' transaction write below.
                .uCommit(False, False, False, 0D)
                lngJournalID = .RETURNTransJournalNumber
            End If

        End With

        'Write Inventory Entries
        oInvEntries.uCommitInvTrans(lngJournalID, mEnums.PL_InvTrackingModuleTypes.Adjustment, lblDocNumber.Text, txtComment.Text)

    End Sub

#End Region

End Class
End Namespace
