' Imports journal lines from a GAAP import dialog into the entries grid and runs the approval
' workflow for journal entry documents. Each imported row is written cell by cell, and the grid's
' AfterEdit handler is called for key columns so that dependent cells update as if a user had
' typed the values; totals are recomputed once at the end. On the approval side, the code counts
' pending documents for a button caption and binds the approver groups whose document limit range
' covers the entry's value. Approving a document marks the current user's pending tracking row,
' notifies the other users, and posts the document once the highest pending priority level is
' reached. The methods share the form's connection cn, which most of them open on demand and close
' afterwards, and the remembered approver name strLastApprover.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Tax
Imports Palladium.GeneralLedger.Processing
Imports Palladium.ViewModels.ViewModels.GeneralLedger
Imports Palladium.Entities.CommonEntity.GAAP
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Shared.SystemVariables

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    Friend WithEvents GAAP As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblApprovers As System.Windows.Forms.Label
    ''' <summary>
    ''' The caption of this button is rewritten by GetPendingApprovelCount to include the number of
    ''' unposted pending documents.
    ''' </summary>
    Friend WithEvents btnViewPendingApproval As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnApprove As System.Windows.Forms.ToolStripButton

#Region "Loading WPF Windows"
#End Region

#Region "Approvals"

    Private Sub GAAP_Click(sender As Object, e As EventArgs)
        ' Setting the count to 1 keeps only the fixed header row, so the import replaces the
        ' grid's data rows instead of appending to them.
        flxEntries.Rows.Count = 1
        ' Because this is typed as Object, the GAAPImportEntities access below is resolved by late
        ' binding at run time.
        Dim imodel As Object = New GAAPImportViewModel(False)
        Dim oGaap As New GAAPImport(imodel)

        ' The dialog returns a nullable result, and rows are imported only when that result is
        ' True.
        If oGaap.ShowDialog().Value Then


            For Each entity As GAAPJournalEntryEntity In imodel.GAAPImportEntities

                Dim newRow As Row = flxEntries.Rows.Add()
                newRow(1) = entity.Module
                newRow(2) = entity.Account

                ' Rows.Count - 1 is the index of the row just added; for example, with only the
                ' header present the new row's index is 1. Calling AfterEdit with a Nothing sender
                ' for column 2 runs the same account-change logic as a user edit.
                Dim cellRowColEventArgs as new RowColEventArgs(Me.flxEntries.Rows.Count -1, 2)
                flxEntries_AfterEdit(Nothing, cellRowColEventArgs)

                ' These cells are written after the account handler has run, so they hold the
                ' imported values whatever that handler did to them.
                newRow(3) = String.Empty
                newRow(4) = txtDocNumber.Text
                newRow(5) = entity.Comment

                newRow(8) = entity.DebitAmount
                newRow(9) = entity.CreditAmount

                ' If column 9 is positive, the column-9 edit logic runs; otherwise column 8's
                ' runs, so a row with zero in both columns still goes through column 8.
                if (newRow(9) > 0)
                    Dim debitColEventArgs as new RowColEventArgs(Me.flxEntries.Rows.Count -1, 9)
                    flxEntries_AfterEdit(Nothing, debitColEventArgs)
                Else
                    Dim creditColEventArgs as new RowColEventArgs(Me.flxEntries.Rows.Count -1, 8)
                    flxEntries_AfterEdit(Nothing, creditColEventArgs)
                End if

                ' The contra account is written only when it is present; otherwise columns 13 and
                ' 21 are left untouched.
                If Not entity.GLContraAccount Is Nothing Then
                    newRow(13) = entity.GLContraAccount
                    newRow(21) = entity.GLContraAccountDec
                End If
                ' For VAT rows, the tax amount is taken from the side named by IsDebit. For
                ' example, DebitAmount 150 with IsDebit True puts 150 into columns 15, 16 and 20
                ' and into the tax line's amount.
                If entity.IsVatAccount Then
                    Dim l_VatLocalAmount As Decimal = 0.00

                    If entity.IsDebit Then
                        l_VatLocalAmount = entity.DebitAmount
                    Else
                        l_VatLocalAmount = entity.CreditAmount
                    End If
                    Dim oTaxLine As clTaxLine
                    ' Both branches build the tax line from oTaxCodesPurchases and differ only in
                    ' which exemptions field is reset to a fresh clTaxExemptions instance.
                    If entity.IsSalesVatAccount Then
                        oCustomerExemptions = New clTaxExemptions
                        oTaxLine = New clTaxLine(oTaxCodesPurchases, oCustomerExemptions, Nothing)
                        oTaxLine.InputTaxCode = entity.TaxCode
                        oTaxLine.InputLineAmount = l_VatLocalAmount
                        ' Column 18 holds the clTaxLine object itself rather than a display value.
                        newRow(18) = oTaxLine
                    Else
                        oVendorExemptions = New clTaxExemptions
                        oTaxLine = New clTaxLine(oTaxCodesPurchases, oVendorExemptions, Nothing)
                        oTaxLine.InputTaxCode = entity.TaxCode
                        oTaxLine.InputLineAmount = l_VatLocalAmount
                        newRow(18) = oTaxLine
                    End If
                    newRow(14) = entity.TaxCode
                    newRow(15) = l_VatLocalAmount
                    newRow(16) = l_VatLocalAmount
                    newRow(20) = l_VatLocalAmount
                End If
                ' Column 19 is set for every imported row, whether or not it is a VAT row.
                newRow(19) = entity.Module
            Next


            ' These run once after the loop, not per row, so totals and grid validation see all
            ' imported rows together.
            CalcGLTotals()
            CheckCurColRequired()
            ValidateGridAddNewIfNeeded()
        End If
    End Sub

    ''' <summary>
    ''' Opens the document viewer for the current document number, then reloads the receipt details
    ''' so that changes made in the viewer are shown. Any exception is shown through ErrorDialog
    ''' instead of being propagated.
    ''' </summary>
    Private Sub btnReceipts_Click(sender As Object, e As EventArgs)
        Try
            Dim oView = New Global.Palladium.Views.DocumentViewer(txtDocNumber.Text)
            oView.ShowDialog()
            GetReceiptDetails(txtDocNumber.Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub GetPendingApprovelCount()
        ' The flag stays True if the connection was already open, so the Finally block closes cn
        ' only when this method opened it.
        Dim blnConnectionWasOpen As Boolean = True
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnConnectionWasOpen = False
            End If

            ' Counts only unposted pending documents; for example, a count of 3 produces the
            ' caption "Pending Approval (3)".
            Dim lngPendingApprovals As Integer = CType(New SqlCommand("select Count(*) from tblJournalEntryDocApprovalPending where bitPosted = 0", cn).ExecuteScalar, Integer)

            If lngPendingApprovals > 0 Then
                btnViewPendingApproval.Text = "Pending Approval (" + lngPendingApprovals.ToString() + ")"
            Else
                btnViewPendingApproval.Text = "Pending Approval"
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed AndAlso blnConnectionWasOpen = False Then
                cn.Close()
            End If

        End Try
    End Sub

    Private Sub SetTabForApprover()
        Dim PL_IsApprover As Boolean = PL_IsGeneralLedgerJournalApprovalsActivated
    End Sub


    ''' <summary>
    ''' Shown only when journal approvals are active. The approver picker is hidden whenever the
    ''' approve button is visible. The document value is the credit total, multiplied by the
    ''' exchange rate when the rate control is visible; for example, 1000 at 1.25 gives 1250.
    ''' </summary>
    Private Sub CheckTheApprovers()
        If PL_IsGeneralLedgerJournalApprovalsActivated Then
            cboApprovers.Visible = True
            lblApprovers.Visible = True
            If btnApprove.Visible Then
                cboApprovers.Visible = False
                lblApprovers.Visible = False
            End If
            Dim CurrentDocValue As Decimal = 0
            If nudExchange.Visible Then
                CurrentDocValue = nudCredits.Value * nudExchange.Value
            Else
                CurrentDocValue = nudCredits.Value
            End If

            ' The last approver is captured only when the combo has a selection. Non-adjusting
            ' entries prefer the first data row of the approvers grid; otherwise the combo's text
            ' is used.
            If cboApprovers.Items.Count > 0 AndAlso cboApprovers.SelectedIndex <> -1 Then
                If Not blnAdjustingEntry Then
                    If flxApprovers.Rows.Count > 1 Then
                        strLastApprover = flxApprovers.Item(1, "strGroupName")
                    Else
                        strLastApprover = cboApprovers.Text
                    End If
                Else
                    strLastApprover = cboApprovers.Text
                End If
            End If

            ' When the value is zero or less, the combo keeps its current list.
            If CurrentDocValue > 0 Then BindApprovers()

        End If
    End Sub

    ''' <summary>
    ''' Binds active journal-entry approver groups whose inclusive limit range contains a value. In
    ''' GL mode that value is the document total; otherwise it is grid row column 8 when that is
    ''' positive, else column 9. InvariantCulture keeps a '.' decimal separator in the SQL text on
    ''' any locale, for example 1250.5 rather than 1250,5.
    ''' </summary>
    Private Sub BindApprovers(Optional IsGL As Boolean = True, Optional row As Int16 = 0)
        Dim approversDT As DataTable
        If IsGL Then
            Dim docValue As String = If(nudExchange.Visible, nudCredits.Value * nudExchange.Value, nudCredits.Value).ToString(System.Globalization.CultureInfo.InvariantCulture)
            approversDT = ClPOApprovers.GetDBRecordsasDataset("SELECT * from tblPQApprovalsGroup where bitInactive=0 and docLimitIncFrom <= " & docValue & vbTab & "and  docLimitIncTo >= " & docValue & " and intApproverType = " & mEntEnums.PL_ApproverType.JEApprover)
        ElseIf CDec(flxEntries.Item(row, 8)) > 0
            approversDT = ClPOApprovers.GetDBRecordsasDataset("SELECT * from tblPQApprovalsGroup where bitInactive=0 and docLimitIncFrom <= " & CDec(flxEntries.Item(row, 8)).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbTab & "and  docLimitIncTo >= " & CDec(flxEntries.Item(row, 8)).ToString(System.Globalization.CultureInfo.InvariantCulture) & " and intApproverType = " & mEntEnums.PL_ApproverType.JEApprover)
        Else
            approversDT = ClPOApprovers.GetDBRecordsasDataset("SELECT * from tblPQApprovalsGroup where bitInactive=0 and docLimitIncFrom <= " & CDec(flxEntries.Item(row, 9)).ToString(System.Globalization.CultureInfo.InvariantCulture) & vbTab & "and  docLimitIncTo >= " & CDec(flxEntries.Item(row, 9)).ToString(System.Globalization.CultureInfo.InvariantCulture) & " and intApproverType = " & mEntEnums.PL_ApproverType.JEApprover)
        End If

        cboApprovers.DataSource = approversDT
        cboApprovers.DisplayMember = "strGroupName"
        cboApprovers.ValueMember = "ID"
        ' Clears the selection made automatically on binding, so that only the rules below choose
        ' the selected group.
        cboApprovers.SelectedIndex = -1

        ' With no matching groups, nothing is selected. Otherwise the remembered approver is
        ' reselected if it is still in the list; if it is not, for example because the new value
        ' falls outside its range, the first group is selected.
        If approversDT.Rows.Count > 0 Then
            If String.IsNullOrWhiteSpace(strLastApprover) Then
                cboApprovers.SelectedIndex = cboApprovers.FindStringExact(approversDT.Rows(0)("strGroupName"))
            Else
                If cboApprovers.FindStringExact(strLastApprover) >= 0 Then
                    cboApprovers.SelectedIndex = cboApprovers.FindStringExact(strLastApprover)
                Else
                    cboApprovers.SelectedIndex = cboApprovers.FindStringExact(approversDT.Rows(0)("strGroupName"))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A document is loaded only when the dialog returns OK with a document number and ClearForm
    ''' returns True, so a refused clear keeps the current entry.
    ''' </summary>
    Private Sub btnViewPendingApproval_Click(sender As Object, e As EventArgs)
        Try
            Dim frmApproval As JEDocApprovalPending = New JEDocApprovalPending(mEntEnums.PL_ApproverType.JEApprover)

            If frmApproval.ShowDialog = DialogResult.OK Then
                If Not String.IsNullOrEmpty(frmApproval.SelectedDocNumber) Then
                    If ClearForm(False, True) Then
                        LoadApprovalDoc(frmApproval.SelectedDocNumber)
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Approves a document in one of two ways. If the document's groups have exactly one doc-limit
    ''' row and it belongs to the current user, the document is approved and posted at once.
    ''' Otherwise the user's pending priority is compared with the highest pending priority to
    ''' decide between notifying the next level and posting.
    ''' </summary>
    Private Sub ButtonApproveClicked(strCurrentDocNumber As String)
        Const PL_APPROVED = 1
        Dim dtApproverPriorityLevel As New DataTable
        Dim SqlCmdLineDescription As String = "SELECT tblApprovalsDocLimit.*" +
        " FROM tblApprovalsDocLimit " +
        "INNER JOIN tblJournalEntryDoc_GLApprovals " +
        "ON tblApprovalsDocLimit.intApproverGroupId = tblJournalEntryDoc_GLApprovals.intGroupId WHERE tblJournalEntryDoc_GLApprovals.strJENo = @SqlDocNumber"
        Dim PoDocApproversLineDescriptionCommand As New SqlCommand(SqlCmdLineDescription, cn)
        PoDocApproversLineDescriptionCommand.Parameters.AddWithValue("@SqlDocNumber", strCurrentDocNumber)
        Using oCurrentUserDA As New SqlDataAdapter(PoDocApproversLineDescriptionCommand)
            oCurrentUserDA.Fill(dtApproverPriorityLevel)
        End Using
        ' The single-approver path applies only when exactly one limit row exists and its user
        ' name equals the logged-in user.
        If dtApproverPriorityLevel.Rows.Count <> 0 AndAlso dtApproverPriorityLevel.Rows.Count = 1 AndAlso PL_oCurrentUser.UserName = dtApproverPriorityLevel.Rows(0)("strUserName") Then
            'Single User Log in.. So update the doc
            Try
                ' In this path, the group id comes from the approver combo's selected value.
                UpdateApproverStatus(strCurrentDocNumber, cboApprovers.SelectedValue, 1, PL_oCurrentUser.UserName)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' A failed status update stops the method before any notification or posting.
                Exit Sub
            End Try

            Dim dtUserReceiveNotification As DataTable
            dtUserReceiveNotification = GetUsersToWhomSendNotification(strCurrentDocNumber, 0, PL_APPROVED, PL_APPROVED, 1)

            SendNotificationForResponse(dtUserReceiveNotification, ClPOApprovers.PQUserApprovalStatus.Approved.ToString())
            'Goto posting.
            ApproveDocument(strCurrentDocNumber)
        Else
            'User has to wait for the other users in the next levels.
            Dim GetCurrentUserCommand As New SqlCommand
            Dim GetDocMaxPriorityCommand As New SqlCommand
            Dim CurrentUserPriority As Integer
            Dim CurrentUserGroupId As Integer
            Dim CurrentDocMaxPriority As Integer
            ' The Finally block below closes cn whether or not it was open before this point.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Try

                ' Returns the lowest priority level still pending (status 0) for each group on the
                ' document. Only the first row is read, so with several groups the group used is
                ' whichever row comes first. An empty result makes Rows(0) throw, which the Catch
                ' block reports.
                GetCurrentUserCommand.CommandText = "SELECT MIN(tblApprovalsDocLimit.priorityLevel) AS 'CurrentUserPriority' " +
                    ",tblGLApprovalsUserTracking.intGroupId AS 'GroupId'" +
                    " FROM tblGLApprovalsUserTracking" +
                    " INNER JOIN tblApprovalsDocLimit" +
                    " ON tblGLApprovalsUserTracking.intGroupId = tblApprovalsDocLimit.intApproverGroupId" +
                    " AND" +
                    " tblApprovalsDocLimit.strUserName = tblGLApprovalsUserTracking.strUserName" +
                    " WHERE strOrdGLDocID = @SqlDocNumber" +
                    " AND intApprovalStatus = 0" +
                    " GROUP BY tblGLApprovalsUserTracking.intGroupId "
                GetCurrentUserCommand.Connection = cn
                GetCurrentUserCommand.Parameters.AddWithValue("@SqlDocNumber", strCurrentDocNumber)

                ' The highest priority level still pending for any group linked to this document.
                GetDocMaxPriorityCommand.CommandText = "SELECT MAX(priorityLevel) AS 'LastUserPriority' FROM tblApprovalsDocLimit INNER JOIN tblJournalEntryDoc_GLApprovals ON tblApprovalsDocLimit.intApproverGroupId = tblJournalEntryDoc_GLApprovals.intGroupId INNER JOIN tblGLApprovalsUserTracking ON tblApprovalsDocLimit.strUserName = tblGLApprovalsUserTracking.strUserName WHERE tblJournalEntryDoc_GLApprovals.strJEno = @SqlDocNumber AND tblGLApprovalsUserTracking.intApprovalStatus = 0 AND tblGLApprovalsUserTracking.strOrdGLDocID = @SqlDocNumber"
                GetDocMaxPriorityCommand.Connection = cn
                GetDocMaxPriorityCommand.Parameters.AddWithValue("@SqlDocNumber", strCurrentDocNumber)

                Dim tblCurrentUserDetails As DataTable = New DataTable

                Using oCurrentUserpriorityDA As SqlDataAdapter = New SqlDataAdapter(GetCurrentUserCommand)
                    oCurrentUserpriorityDA.Fill(tblCurrentUserDetails)
                End Using

                CurrentUserPriority = tblCurrentUserDetails.Rows(0)("CurrentUserPriority")
                CurrentUserGroupId = tblCurrentUserDetails.Rows(0)("GroupId")
                CurrentDocMaxPriority = CType(GetDocMaxPriorityCommand.ExecuteScalar, Integer)

                ' For example, pending levels 1 and 2 give current 1 and max 2, so the next level
                ' is notified. When both values are equal, this is the final level and the
                ' document is posted.
                If (CurrentUserPriority <> CurrentDocMaxPriority) Then
                    'Means User is not the last user. So next level approvers should get notofication now.
                    'update the approver in tblApproverUserTracking
                    UpdateApproverStatus(strCurrentDocNumber, CurrentUserGroupId, 1, PL_oCurrentUser.UserName)
                    ' The connection is reopened because UpdateApproverStatus closes cn when it is
                    ' called without a transaction.
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    Dim NotifyOrder As Integer
                    Dim GetNotificationOrderCommand As SqlCommand = New SqlCommand("SELECT intNotificationOrder FROM tblPQApprovalsGroup WHERE ID=@SqlGroupId", cn)
                    GetNotificationOrderCommand.Parameters.AddWithValue("@SqlGroupId", CurrentUserGroupId)
                    NotifyOrder = CType(GetNotificationOrderCommand.ExecuteScalar, Integer)
                    ' Groups configured for consecutive notification have their next approver
                    ' notified explicitly before the general notification is sent.
                    If NotifyOrder = ClPOApprovers.PQApproverNotificationOrder.Notify_Approvers_Consecutively Then
                        SendConsecutiveNotificationToApprover(strCurrentDocNumber, CurrentUserGroupId)
                    End If
                    Dim dtUserReceiveNotification As DataTable
                    dtUserReceiveNotification = GetUsersToWhomSendNotification(strCurrentDocNumber, CurrentUserGroupId, CurrentUserPriority, CurrentDocMaxPriority, 1)

                    SendNotificationForResponse(dtUserReceiveNotification, ClPOApprovers.PQUserApprovalStatus.Approved.ToString())

                    ' The form closes first. The awaiting-approval list then drops the row at
                    ' lastclicked and is rebound to a fresh query for the current user.
                    Me.Close()
                    FrmPODocsAwaitingApproval.DocsView.DeleteRow(lastclicked)
                    FrmPODocsAwaitingApproval.DocsView.RefreshData()

                    Dim objClso As New ClPODocsForPOApproval
                    Dim dt As New DataTable
                    dt = objClso.GetAllDocsForApproval(PL_oCurrentUser.UserName)
                    FrmPODocsAwaitingApproval.grdPOApprovalDocs.DataSource = dt
                    dt.Dispose()
                Else
                    'Means user is last user. So Approve the doc.
                    'update the approver in tblApproverUserTracking and send notification.
                    UpdateApproverStatus(strCurrentDocNumber, CurrentUserGroupId, 1, PL_oCurrentUser.UserName)

                    Dim dtUserReceiveNotification As DataTable
                    dtUserReceiveNotification = GetUsersToWhomSendNotification(strCurrentDocNumber, CurrentUserGroupId, CurrentUserPriority, CurrentDocMaxPriority, 1)

                    SendNotificationForResponse(dtUserReceiveNotification, ClPOApprovers.PQUserApprovalStatus.Approved.ToString())
                    'Goto posting.
                    ApproveDocument(strCurrentDocNumber)
                End If

            Catch ex As Exception
                ' On failure, the commands are disposed and the message is shown in a message box;
                ' the exception is not rethrown.
                GetCurrentUserCommand.Dispose()
                GetDocMaxPriorityCommand.Dispose()
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Sets the status and timestamp on the pending (status 0) tracking rows that match the
    ''' document, group and user. Rows that already have a status are never changed, so a repeated
    ''' call has no effect. Without a transaction, cn is closed afterwards even if the caller had it
    ''' open.
    ''' </summary>
    Private Sub UpdateApproverStatus(strDocNumber As String, intGroupId As Integer, intStatus As Integer, strStatusUpdateBy As String, Optional ByVal transaction As SqlTransaction = Nothing)
        Dim UserStatusUpdateCommand As New SqlCommand

        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If
        Try
            UserStatusUpdateCommand.CommandText = "update tblGLApprovalsUserTracking Set intApprovalStatus=@SqlStatus, rowUpdated =@SqlDate where strOrdGLDocID=@SqlDocNumber And intApprovalStatus=0 And intGroupId=@SqlGroupId And strUserName=@SqlUserName"
            UserStatusUpdateCommand.Connection = cn
            ' SqlClient requires a command on a connection with a pending local transaction to
            ' carry that transaction, or execution fails.
            If Not IsNothing(transaction) Then
                UserStatusUpdateCommand.Transaction = transaction
            End If

            UserStatusUpdateCommand.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
            UserStatusUpdateCommand.Parameters.AddWithValue("@SqlGroupId", intGroupId)
            UserStatusUpdateCommand.Parameters.AddWithValue("@SqlStatus", intStatus)
            UserStatusUpdateCommand.Parameters.AddWithValue("@SqlDate", Date.Now)
            UserStatusUpdateCommand.Parameters.AddWithValue("@SqlUserName", strStatusUpdateBy)
            UserStatusUpdateCommand.ExecuteNonQuery()
            If Not IsNothing(transaction) Then
                ' The savepoint is set only after a successful update, within the caller's
                ' transaction.
                transaction.Save("UpdateUserStatus")
            End If
        Catch ex As Exception
            If Not IsNothing(transaction) Then
                ' On error, the whole caller transaction is rolled back rather than a savepoint,
                ' and the exception is then rethrown.
                transaction.Rollback()
            End If
            UserStatusUpdateCommand.Dispose()
            Throw
        Finally
            ' When a transaction is supplied, the connection is left open so that the caller can
            ' commit or roll back.
            If IsNothing(transaction) AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try
    End Sub
#End Region

End Class
End Namespace
