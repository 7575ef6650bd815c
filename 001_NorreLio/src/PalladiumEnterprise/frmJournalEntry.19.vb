' Handles the approval side of a journal entry form: recording a group's approval tracking rows,
' approving and declining the open document, and showing who must approve it.
' InsertOrUpdateApprovers writes the approval header and one tracking row per group member in a
' single transaction, then picks a notification path from the group's notification order.
' ApproveDocument runs FileRecord and, only if IsRecorded is then true, refreshes the approvers
' grid via SetApproversGridData, updates the awaiting-approval list and reopens the document in a
' fresh form. The Approve and Decline handlers rebind that awaiting-approval list once they
' finish.
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the form's designer wiring can attach btnDecline_Click. It is
    ''' disabled together with btnApprove so only one approval action can run at a time.
    ''' </summary>
    Friend WithEvents btnDecline As System.Windows.Forms.ToolStripButton

    'Approvals
    Public frmPODocsApproval As FrmPODocsAwaitingApproval
    ''' <summary>
    ''' Used by btnDecline_Click to load the decline reason codes without a null check, so it must
    ''' be assigned before the user can decline.
    ''' </summary>
    Public checkifUsingApprovals As ClPOApprovers 'Check if User in Grid AwaitingApproval is Using Approvals to Decline
    ''' <summary>
    ''' Read by ApproveDocument after FileRecord to decide whether the approval finished; when it
    ''' stays False the form is left open and unchanged.
    ''' </summary>
    Dim IsRecorded As Boolean
    'End Approvals
    Private Sub InsertOrUpdateApprovers(strDocNumber As String, numStatus As Integer, Optional isRequireToSendNotification As Boolean = False, Optional isAdjust As Boolean = False)
        ' The connection may have been closed by an earlier call, because the Finally block below
        ' always closes it.
        If cn.State <> ConnectionState.Open Then cn.Open()
        ' The group chosen in cboApprovers drives both the new-document path and the adjust path,
        ' so the combo must hold a valid group ID.
        Dim intGroupId As Integer = cboApprovers.SelectedValue
        ' One transaction covers the header row and every tracking row, so a failure part-way
        ' leaves no partial approval records.
        Dim sTransaction As SqlTransaction = cn.BeginTransaction("SampleTransaction")
        Try
            ' A new document gets a fresh header and tracking rows; an adjusted document only
            ' re-tracks when its approver group has changed.
            If isAdjust = False Then
                Dim dtGroupUserDocLimit As New DataTable
                ' The header row always starts with approval status 0 and the chosen group.
                Dim myCommand As New SqlCommand("INSERT INTO tblJournalEntryDoc_GLApprovals (strJEno,numGLNApprovalStatus,intGroupId) VALUES (@SqlDocNumber,0,@SqlGroupId)", cn, sTransaction)

                With myCommand.Parameters
                    .AddWithValue("@SqlDocNumber", strDocNumber)
                    .AddWithValue("@SqlGroupId", intGroupId)
                End With

                myCommand.ExecuteNonQuery()

                ' Loads every member of the group together with their limits; these rows become
                ' both the tracking inserts and the notification table.
                Dim grpCommand As New SqlCommand("SELECT * from tblApprovalsDocLimit WHERE intApproverGroupId = @SqlGRoupId", cn, sTransaction)
                grpCommand.Parameters.AddWithValue("@SqlGRoupId", intGroupId)

                Using da As New SqlDataAdapter(grpCommand)
                    da.Fill(dtGroupUserDocLimit)
                End Using

                ' An empty group writes only the header row, and the commit below still happens.
                If dtGroupUserDocLimit.Rows.Count <> 0 Then
                    Dim _nameList As New List(Of String)                                       'LAMBDA EXPRESSION

                    For x = 0 To dtGroupUserDocLimit.Rows.Count - 1
                        _nameList.Add(dtGroupUserDocLimit.Rows(x)("strUserName"))
                    Next

                    ' The message appears only when the current user is in the group and at least
                    ' one other member remains, since a one-member group needs no further
                    ' approvals.
                    If _nameList.Any(Function(x) x = PL_oCurrentUser.UserName) = True AndAlso dtGroupUserDocLimit.Rows.Count > 1 Then
                        MessageBox.Show("This Document has Automatically been approved by " & PL_oCurrentUser.UserName & ". The other Users of this Group still need to Approve this Document.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    ' Extra column carried into the notification table so each recipient row has a
                    ' status text.
                    dtGroupUserDocLimit.Columns.Add("strDocStatus", GetType(String))

                    ' For example, with three members including the current user and numStatus 0,
                    ' the current user's row is stored as Approved and the other two get status 0.
                    For x = 0 To dtGroupUserDocLimit.Rows.Count - 1
                        Dim userCommand As New SqlCommand("INSERT INTO tblGLApprovalsUserTracking (strOrdGLDocID,intGroupId,strUserName,intApprovalStatus,rowUpdated) VALUES (@SqlDocNumber,@SqlGroupId,@SqlUserName,@SqlStatus,@SqlDate)", cn, sTransaction)

                        With userCommand.Parameters
                            .AddWithValue("@SqlDocNumber", strDocNumber)
                            .AddWithValue("@SqlGroupId", intGroupId)
                            .AddWithValue("@SqlUserName", dtGroupUserDocLimit.Rows(x)("strUserName"))
                            ' IIf evaluates both branches, but both are plain values here, so this
                            ' only chooses between Approved and the caller's status.
                            .AddWithValue("@SqlStatus", IIf(dtGroupUserDocLimit.Rows(x)("strUserName") = PL_oCurrentUser.UserName, ClPOApprovers.PQUserApprovalStatus.Approved, numStatus))
                            .AddWithValue("@SqlDate", DateTime.Now)
                        End With

                        userCommand.ExecuteNonQuery()

                        ' The integer status is converted and parsed by value into the enum, so a
                        ' numStatus with no matching member still parses but shows as a number.
                        Dim theStatus As ClPOApprovers.PQUserApprovalStatus = CType([Enum].Parse(GetType(ClPOApprovers.PQUserApprovalStatus), Convert.ToInt32(numStatus)), ClPOApprovers.PQUserApprovalStatus)

                        ' The current user's row is labelled Approved; every other row gets the
                        ' enum name of numStatus.
                        dtGroupUserDocLimit.Rows(x)("strDocStatus") = IIf(dtGroupUserDocLimit.Rows(x)("strUserName") = PL_oCurrentUser.UserName, ClPOApprovers.PQUserApprovalStatus.Approved, theStatus.ToString)
                    Next
                End If

                ' Committed before notifications are sent, so a failing notification step cannot
                ' undo the saved tracking rows.
                sTransaction.Commit()

                If isRequireToSendNotification = True Then

                    ' This runs without the transaction because it has already been committed.
                    Dim getGroupCommand As New SqlCommand("SELECT intNotificationOrder FROM tblPQApprovalsGroup WHERE ID=@SqlGroupId", cn)
                    getGroupCommand.Parameters.AddWithValue("@SqlGroupId", intGroupId)

                    ' If the group row is missing, ExecuteScalar returns Nothing and CInt gives 0,
                    ' which takes the consecutive-notification branch.
                    Dim grpOrder As Integer = CInt(getGroupCommand.ExecuteScalar())

                    ' Each recipient row gets the document creator's name so the notification can
                    ' include it.
                    dtGroupUserDocLimit.Columns.Add("strJECreatedUName", GetType(String))


                    Dim docUNameCmd = New SqlCommand("SELECT strUserName FROM tblJournalEntryDocApprovalPending WHERE strJENo = @SqlDocNumber", cn)
                    docUNameCmd.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)

                    Dim jeDocCreatedUsername As String = String.Empty
                    Dim dtJEDocDetails = New DataTable()

                    Using da As New SqlDataAdapter(docUNameCmd)
                        da.Fill(dtJEDocDetails)
                    End Using

                    ' The creator name is used only when exactly one pending row exists; zero or
                    ' several rows leave it empty.
                    If (Not IsNothing(dtJEDocDetails)) AndAlso dtJEDocDetails.Rows.Count = 1 Then
                        jeDocCreatedUsername = dtJEDocDetails.Rows(0)("strUserName").ToString()
                    End If

                    For x = 0 To dtGroupUserDocLimit.Rows.Count - 1
                        dtGroupUserDocLimit.Rows(x)("strJECreatedUName") = jeDocCreatedUsername
                    Next

                    ' Order 1 notifies every member at once from the prepared table; any other
                    ' order hands off to SendConsecutiveNotificationToApprover, which works from
                    ' the document and group IDs instead.
                    If grpOrder = 1 Then
                        SendNotificatioToPOApprover(dtGroupUserDocLimit, True)
                    Else
                        SendConsecutiveNotificationToApprover(strDocNumber, intGroupId)
                    End If

                End If


            Else
                'Check for docNumber in Tracking
                Dim doGLApprovalCmd As New SqlCommand("SELECT * FROM tblJournalEntryDoc_GLApprovals WHERE strJEno=@SqlDocNumber", cn, sTransaction)
                ' Looks up the existing approval header to compare its group with the one now
                ' selected.
                doGLApprovalCmd.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)

                Using da As New SqlDataAdapter(doGLApprovalCmd)
                    Using dt As New DataTable()
                        da.Fill(dt)
                        ' With zero or several header rows nothing is written in this path.
                        If dt.Rows.Count = 1 Then
                            'Process Tracking - Check GroupID
                            If CInt(dt.Rows(0)("intGroupId")) <> intGroupId Then
                                ' The header is moved to the new group first; the old group ID is
                                ' still available from dt for the delete below.
                                Dim updateAppovalsStatus As New SqlCommand("UPDATE tblJournalEntryDoc_GLApprovals set intGroupId=@SqlGroupId where strJEno=@SqlDocNumber", cn, sTransaction)
                                updateAppovalsStatus.Parameters.AddWithValue("@SqlGroupId", intGroupId)
                                updateAppovalsStatus.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                                updateAppovalsStatus.ExecuteNonQuery()
                                'Delete from Tracking
                                Dim deleteCommand As New SqlCommand("DELETE FROM tblGLApprovalsUserTracking where strOrdGLDocID=@SqlDocNumber AND intGroupId=@SqlGroupId", cn, sTransaction)
                                ' Deletes the tracking rows of the previous group, not the new
                                ' one, so the old approvers are removed before the new ones are
                                ' inserted.
                                deleteCommand.Parameters.AddWithValue("@SqlGroupId", CInt(dt.Rows(0)("intGroupId")))
                                deleteCommand.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                                deleteCommand.ExecuteNonQuery()
                                'Re-enter into Tracking
                                Dim dtGroupUserDocLimit As New DataTable
                                ' From here the steps mirror the new-document path: load the new
                                ' group's members, auto-approve the current user, insert tracking
                                ' rows, commit, then notify.
                                Dim findDoccmd As New SqlCommand("SELECT * from tblApprovalsDocLimit WHERE intApproverGroupId = @SqlGRoupId", cn, sTransaction)
                                findDoccmd.Parameters.AddWithValue("@SqlGRoupId", intGroupId)

                                Using da1 As New SqlDataAdapter(findDoccmd)
                                    da1.Fill(dtGroupUserDocLimit)
                                End Using

                                ' Name list used only to test whether the current user belongs to
                                ' the new group.
                                Dim _nameList As New List(Of String)                                       'LAMBDA EXPRESSION

                                For x = 0 To dtGroupUserDocLimit.Rows.Count - 1
                                    _nameList.Add(dtGroupUserDocLimit.Rows(x)("strUserName"))
                                Next

                                ' Same rule as the new-document path: the message is shown only
                                ' when the current user is in a group that has other members.
                                If _nameList.Any(Function(x) x = PL_oCurrentUser.UserName) = True AndAlso dtGroupUserDocLimit.Rows.Count > 1 Then
                                    MessageBox.Show("This Document has Automatically been approved by " & PL_oCurrentUser.UserName & ". The other Users of this Group still need to Approve this Document.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If

                                ' Status text column carried into the notification table, as in
                                ' the new-document path.
                                dtGroupUserDocLimit.Columns.Add("strDocStatus", GetType(String))

                                For x = 0 To dtGroupUserDocLimit.Rows.Count - 1
                                    ' Each member of the new group gets its own tracking row,
                                    ' using the same status rules as the new-document path.
                                    Dim userCommand As New SqlCommand("INSERT INTO tblGLApprovalsUserTracking (strOrdGLDocID,intGroupId,strUserName,intApprovalStatus,rowUpdated) VALUES (@SqlDocNumber,@SqlGroupId,@SqlUserName,@SqlStatus,@SqlDate)", cn, sTransaction)

                                    With userCommand.Parameters
                                        .AddWithValue("@SqlDocNumber", strDocNumber)
                                        .AddWithValue("@SqlGroupId", intGroupId)
                                        .AddWithValue("@SqlUserName", dtGroupUserDocLimit.Rows(x)("strUserName"))
                                        ' As before, the current user is stored as Approved and
                                        ' everyone else gets numStatus.
                                        .AddWithValue("@SqlStatus", IIf(dtGroupUserDocLimit.Rows(x)("strUserName") = PL_oCurrentUser.UserName, ClPOApprovers.PQUserApprovalStatus.Approved, numStatus))
                                        .AddWithValue("@SqlDate", DateTime.Now)
                                    End With

                                    userCommand.ExecuteNonQuery()

                                    ' The numeric status is parsed into the enum in the same way
                                    ' as the new-document path.
                                    Dim theStatus As ClPOApprovers.PQUserApprovalStatus = CType([Enum].Parse(GetType(ClPOApprovers.PQUserApprovalStatus), Convert.ToInt32(numStatus)), ClPOApprovers.PQUserApprovalStatus)

                                    ' The status text here matches what was written to the
                                    ' tracking row for that member.
                                    dtGroupUserDocLimit.Rows(x)("strDocStatus") = IIf(dtGroupUserDocLimit.Rows(x)("strUserName") = PL_oCurrentUser.UserName, ClPOApprovers.PQUserApprovalStatus.Approved, theStatus.ToString)
                                Next

                                ' This commit covers the header update, the delete and the
                                ' reinserts together.
                                sTransaction.Commit()

                                If isRequireToSendNotification = True Then

                                    ' This query runs outside the committed transaction.
                                    Dim getGroupCommand As New SqlCommand("SELECT intNotificationOrder FROM tblPQApprovalsGroup WHERE ID=@SqlGroupId", cn)
                                    getGroupCommand.Parameters.AddWithValue("@SqlGroupId", intGroupId)

                                    ' A missing group row again yields 0 and the consecutive path.
                                    Dim grpOrder As Integer = CInt(getGroupCommand.ExecuteScalar())


                                    ' The creator name is added to every row so both notification
                                    ' paths can use it.
                                    dtGroupUserDocLimit.Columns.Add("strJECreatedUName", GetType(String))

                                    ' Looks up who created the document in the pending-approval
                                    ' table.
                                    Dim docUNameCmd = New SqlCommand("SELECT strUserName FROM tblJournalEntryDocApprovalPending WHERE strJENo = @SqlDocNumber", cn)
                                    docUNameCmd.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)

                                    ' Stays empty unless exactly one pending row is found.
                                    Dim jeDocCreatedUsername As String = String.Empty
                                    ' Filled by the adapter below and checked for a single row.
                                    Dim dtJEDocDetails = New DataTable()

                                    ' Fill opens and closes the connection itself if it is closed.
                                    Using daDocDetails As New SqlDataAdapter(docUNameCmd)
                                        daDocDetails.Fill(dtJEDocDetails)
                                    End Using

                                    ' Same single-row rule for the creator name as the
                                    ' new-document path.
                                    If (Not IsNothing(dtJEDocDetails)) AndAlso dtJEDocDetails.Rows.Count = 1 Then
                                        jeDocCreatedUsername = dtJEDocDetails.Rows(0)("strUserName").ToString()
                                    End If

                                    ' Stamps the creator name on every recipient row.
                                    For x = 0 To dtGroupUserDocLimit.Rows.Count - 1
                                        dtGroupUserDocLimit.Rows(x)("strJECreatedUName") = jeDocCreatedUsername
                                    Next

                                    ' Same order-based choice of notification method as the
                                    ' new-document path.
                                    If grpOrder = 1 Then
                                        SendNotificatioToPOApprover(dtGroupUserDocLimit, True)
                                    Else
                                        ' Any other order passes only the document number and
                                        ' group ID.
                                        SendConsecutiveNotificationToApprover(strDocNumber, intGroupId)
                                    End If

                                End If

                            Else
                                ' When the group is unchanged there is nothing to re-track, so the
                                ' transaction is released without writing anything.
                                sTransaction.Dispose()
                            End If

                        End If
                    End Using
                End Using
            End If

        Catch ex As Exception
            ' The rollback has its own Try so that a rollback failure does not hide the original
            ' exception.
            Try
                ' Attempt to roll back the transaction. 
                sTransaction.Rollback()
            Catch exRollback As Exception
                ' Throws an InvalidOperationException if the connection  
                ' is closed or the transaction has already been rolled  
                ' back on the server.

            End Try
            ' Rethrows the original exception with its stack, so callers see why the save failed.
            Throw
        Finally
            ' The connection is closed on every exit, so later code in this form must reopen it
            ' before using commands that need an open connection.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Completes an approval by recording the document, then replaces this form with a fresh one
    ''' showing the posted document.
    ''' </summary>
    Private Sub ApproveDocument(strCurrentDocNumber As String)
        Me.Cursor = Cursors.WaitCursor
        ' Set for the duration of the approval and cleared only when recording succeeds.
        TempBool = True

        Try
            ' Resets the adjust state before FileRecord runs.
            blnAdjustClicked = False
            ' Revaluation stays disabled while the record is being filed.
            btnCurrencyRevaluation.Enabled = False

            'temporarily disable adjust buttons until the record is finished
            blnRecordInProgress = True
            ' FileRecord reads this tag to tell a record click apart from other callers.
            btnRecord.Tag = "Record" 'Clicked Record to return IsRecorded to TRUE
            ' Any exception from FileRecord is swallowed by the empty Catch, and IsRecorded then
            ' decides what happens next.
            FileRecord()

            ' The revaluation flag is cleared only when filing succeeded.
            If Not blnFileRecordFailed Then
                blnRevaluationClicked = False
            End If

            'enable adjust buttons if document is already posted
            btnDocInfoEdit.Enabled = True

        Catch
        Finally
            ' These flags are reset whether or not FileRecord threw, so the form never stays
            ' locked in the recording state.
            blnRecordInProgress = False

            ' The tag is cleared so later FileRecord calls are not treated as record clicks.
            btnRecord.Tag = ""
        End Try

        ' Nothing below runs unless the document was actually recorded; otherwise the form stays
        ' open as it is.
        If IsRecorded = True Then
            ' Both approval buttons are disabled so the document cannot be approved or declined
            ' twice.
            btnApprove.Enabled = False
            btnDecline.Enabled = False
            ' Refreshes the approvers grid before the form is closed.
            SetApproversGridData(strCurrentDocNumber)

            ' Removes the row that opened this document from the awaiting-approval grid, using the
            ' lastclicked position.
            My.Forms.FrmPODocsAwaitingApproval.DocsView.DeleteRow(lastclicked)

            ' Redraws the awaiting-approval grid after the row is removed.
            My.Forms.FrmPODocsAwaitingApproval.DocsView.RefreshData()
            ' Cleared only on this successful path.
            TempBool = False
            ' Used to reload the list of documents still awaiting the current user.
            Dim ps As New ClPODocsForPOApproval

            Dim dt As New DataTable
            ' The list is reloaded for the current user so the approved document no longer shows.
            dt = ps.GetAllDocsForApproval(PL_oCurrentUser.UserName)
            ' The awaiting-approval grid is rebound to the fresh list.
            My.Forms.FrmPODocsAwaitingApproval.grdPOApprovalDocs.DataSource = dt
            dt.Dispose()
            ' The document number is read before Close, because the form's controls are disposed
            ' afterwards.
            Dim JEDocNo As String = txtDocNumber.Text
            Me.Cursor = Cursors.Default
            ' This form is closed before the replacement opens.
            Me.Close()
            Dim oFrm As New frmJournalEntry
            ' A new instance reloads the document so it appears in its posted state.
            oFrm.Show()
            oFrm.LoadDocument(JEDocNo)
        End If
        ' Also reached when recording failed, so the wait cursor is always cleared.
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills flxApprovers with one row per approver tracking record of the document; any error is
    ''' swallowed, leaving the grid as far as it was built.
    ''' </summary>
    Private Sub SetApproversGridData(strDocNumber As String)
        ' Used only to map a JE number back to its GL document.
        Dim DocNumberIDCommand As New SqlCommand
        ' Joins the tracking rows with group, user and notification details.
        Dim trackingDetailsCommand As New SqlCommand
        Try
            ' Documents numbered with JE store their approvals under the GL document they came
            ' from, so the number is swapped for that one first.
            If strDocNumber.StartsWith("JE") Then
                'Doc is a JE ad not an adjustment so need to get the GL Doc it came from to pull the approvers from
                DocNumberIDCommand.CommandText = "Select TOP 1 strGLDocID from tblGLApprovalTracking where strNewGLDocID = @SqlDOCId"
                ' ExecuteScalar needs cn to be open already, and any failure here is swallowed by
                ' the empty Catch.
                DocNumberIDCommand.Connection = cn
                DocNumberIDCommand.Parameters.AddWithValue("@SqlDOCId", strDocNumber)
                ' TOP 1 means that if several tracking rows map to this number, only one GL
                ' document ID is used.
                strDocNumber = CStr(DocNumberIDCommand.ExecuteScalar)
            End If

            ' Created here but not used further in this method.
            Dim myApprovers As New ClPOApprovers

            ' Holds one row per approver of the document, filled below.
            Dim dt As New DataTable
            ' The Notification column is a correlated lookup of each approver's preferred
            ' notification within the document's group.
            trackingDetailsCommand.CommandText = "SELECT tblGLApprovalsUserTracking.ID ,tblPQApprovalsGroup.strGroupName ,tblUsers.strName AS strUserName ,tblGLApprovalsUserTracking.intApprovalStatus ,tblGLApprovalsUserTracking.rowUpdated ,( SELECT tblApprovalsDocLimit.PreferredNotification FROM tblApprovalsDocLimit WHERE intApproverGroupId = tblPQApprovalsGroup.ID AND tblApprovalsDocLimit.strUserName = tblGLApprovalsUserTracking.strUserName) AS 'Notification' FROM tblJournalEntryDoc_GLApprovals INNER JOIN tblPQApprovalsGroup ON tblPQApprovalsGroup.ID = tblJournalEntryDoc_GLApprovals.intGroupId INNER JOIN tblGLApprovalsUserTracking ON tblJournalEntryDoc_GLApprovals.strJEno = tblGLApprovalsUserTracking.strOrdGLDocID INNER JOIN tblUsers ON tblGLApprovalsUserTracking.strUserName = tblUsers.strUserName WHERE tblJournalEntryDoc_GLApprovals.strJEno = @SqlDocNumber"
            trackingDetailsCommand.Connection = cn
            ' The document number here is the mapped GL number when the document started with JE.
            trackingDetailsCommand.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
            ' Fill opens and closes the connection by itself when it is closed.
            Using da As New SqlDataAdapter(trackingDetailsCommand)
                da.Fill(dt)
            End Using
            ' Counts approvers with no notification method so the send column can be hidden when
            ' none can be notified.
            Dim HasNoNotification = 0
            ' Keeps only the fixed header row, clearing the approvers from any earlier call.
            flxApprovers.Rows.Count = 1
            ' Each tracking record becomes one new bottom row, addressed as Rows.Count - 1.
            For i = 0 To dt.Rows.Count - 1
                flxApprovers.Rows.Add()
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "intApprovalStatusId") = dt.Rows(i)("ID")
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "strGroupName") = dt.Rows(i)("strGroupName")
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "strApproverName") = dt.Rows(i)("strUserName")
                ' The stored integer status is shown by its enum name in the grid.
                Dim theStatus As ClPOApprovers.PQUserApprovalStatus = CType([Enum].Parse(GetType(ClPOApprovers.PQUserApprovalStatus), Convert.ToInt32(dt.Rows(i)("intApprovalStatus"))), ClPOApprovers.PQUserApprovalStatus)
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "strApprovalStatus") = theStatus.ToString
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "dtRowUpdated") = dt.Rows(i)("rowUpdated")
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "strNotification") = dt.Rows(i)("Notification")
                ' Approvers with no notification method cannot be edited.
                If dt.Rows(i)("Notification").ToString() = "None" Then
                    flxApprovers.Rows(flxApprovers.Rows.Count - 1).AllowEditing = False
                End If
                ' Only approvers who have a notification method get the Notify marker in the send
                ' column.
                If dt.Rows(i)("Notification").ToString() <> "None" Then
                    flxApprovers.Item(flxApprovers.Rows.Count - 1, "strSendNotification") = "Notify"
                Else
                    flxApprovers.Rows(flxApprovers.Rows.Count - 1).AllowEditing = False
                    ' Counts rows that cannot be notified, for the column check below.
                    HasNoNotification = HasNoNotification + 1
                End If
            Next i
            ' For example, three approvers all set to None give Rows.Count 4, and 4 - 1 = 3 equals
            ' the count, so column 7 is hidden.
            If flxApprovers.Rows.Count - 1 = HasNoNotification Then
                ' Hidden only when no approver has a notification method.
                flxApprovers.Cols(7).Visible = False
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Hides the form and passes the approval to ButtonApproveClicked for strREName.
    ''' </summary>
    Private Sub btnApprove_Click(sender As System.Object, e As System.EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The form is hidden before approving, so the user cannot act on it while the approval
            ' runs.
            Me.Hide()
            ' Both buttons are disabled first so the approval cannot be started twice.
            btnApprove.Enabled = False
            btnDecline.Enabled = False

            ' Approves the document named by strREName.
            ButtonApproveClicked(strREName)

            ' The awaiting-approval form is refreshed only when this form was opened from it and
            ' holds a reference.
            If Not frmPODocsApproval Is Nothing Then
                frmPODocsApproval.BindIRPOData()
            End If
        Finally
            ' Restores the cursor even if the approval throws.
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Asks for a decline reason in a modal dialog, records the decline if confirmed, and then
    ''' refreshes the awaiting-approval list either way.
    ''' </summary>
    Private Sub btnDecline_Click(sender As System.Object, e As System.EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Disabled while the reason dialog is open; re-enabled only if the user cancels.
            btnDecline.Enabled = False
            btnApprove.Enabled = False

            'Call Decline
            Dim nForm As New frmReasonCodeSelectorBasic

            'set user
            nForm.txtUser.Text = PL_oCurrentUser.strUserName

            'Fill Reasons Code into nForm.cboAuthReason
            Dim dt As New DataTable
            ' The reason codes come from checkifUsingApprovals, so that field must be set before
            ' this handler runs.
            dt = checkifUsingApprovals.GetDeclineResaonCodesWithDescription
            ' The dialog shows the description but holds the code as its value.
            nForm.cboAuthReason.DataSource = dt
            nForm.cboAuthReason.DisplayMember = "strAuthReasonDesc"
            nForm.cboAuthReason.ValueMember = "strAuthReasonCode"
            ' This UserName value replaces the strUserName set above.
            nForm.txtUser.Text = PL_oCurrentUser.UserName
            nForm.txtUser.Visible = True

            ' OK starts enabled only when the list already has a selection, which needs at least
            ' one reason code.
            If nForm.cboAuthReason.SelectedIndex <> -1 Then
                nForm.OK_Button.Enabled = True
            End If
            nForm.StartPosition = FormStartPosition.CenterScreen
            ' The normal cursor is shown while the user chooses a reason.
            Me.Cursor = Cursors.Default

            ' The dialog is modal and owned by this form, so this handler waits for the user's
            ' choice.
            If nForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.Cursor = Cursors.WaitCursor
                ' The reason passed on is the description text shown in the combo, not the code
                ' held in ValueMember.
                DeclineTrackingDatarecord(strREName, nForm.cboAuthReason.Text)
                Me.Cursor = Cursors.Default
                ' The form is closed after the decline is recorded.
                Me.Close()
            Else
                ' On cancel the document can be approved or declined again.
                btnApprove.Enabled = True
                btnDecline.Enabled = True
                ' Shows the form again in case it had been hidden.
                Me.Show()
            End If

            ' This refresh runs on both the OK and the cancel path.
            Me.Cursor = Cursors.WaitCursor
            Dim ps2 As New ClPODocsForPOApproval
            Dim dt2 As New DataTable
            ' Reloads the documents still awaiting the current user.
            dt2 = ps2.GetAllDocsForApproval(PL_oCurrentUser.UserName)

            ' The awaiting-approval grid is rebound to the fresh list.
            My.Forms.FrmPODocsAwaitingApproval.grdPOApprovalDocs.DataSource = dt2
            dt2.Dispose()

            ' The awaiting-approval form is refreshed only when this form holds a reference to it.
            If Not frmPODocsApproval Is Nothing Then
                frmPODocsApproval.BindIRPOData()
            End If
        Finally
            ' Restores the cursor on every exit.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
End Namespace
