' Handles the approval side of the purchases form. It decides whether the approver selector is
' shown and processes an approver's Approve click. An approval either finishes the document
' through ApproveDocument or, while other approvers are still pending, records this user's
' approval in the tracking table and passes the document on. GetUsersToWhomSendNotification builds
' a one- or two-row table of recipients and document details. SendNotificationForResponse fills
' that table into the response template and sends it by SMS and/or email. All of these share the
' form's connection cn, the current user and the form's decline-reason fields.
Imports System.Data.SqlClient
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports Palladium.BusinessService
Imports Palladium.DataAccess.Repository

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "Approval Module Functions"

    ''' <summary>
    ''' Hides the approver picker in two independent cases: when the approval settings have
    ''' approvals switched off, or when the form is not creating a requisition. Either check alone
    ''' is enough to hide it.
    ''' </summary>
    Private Sub CheckIfPOApprovals()
        Try
            Dim clPOapp As New ClPOApprovers

            ' The settings row is read by column name; a missing or non-boolean value makes CBool
            ' throw, and the Catch below reports it.
            If Not CBool(clPOapp.GetPOApprovalsSettings()("blnUseApprovals")) Then
                cboApprovers.Visible = False
                lblApprovers.Visible = False
            End If

            ' TRAC PL-1129 : Select approver only when user is creating New Requisition
            If TransactionType <> PurchaseType.Requisition Then
                cboApprovers.Visible = False
                lblApprovers.Visible = False
            End If

        Catch ex As Exception
            ' Errors are shown to the user and swallowed, so a failed settings read leaves the
            ' picker in whatever visibility it already had.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ' The approver's Approve button, shown when the form is opened from the documents awaiting approval.
    Private Sub btnApprove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnApprove.Click
        ' Only the cursor is restored in Finally. Approve and Decline stay disabled afterwards, so
        ' the same document cannot be approved twice from this form instance.
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            btnApprove.Enabled = False
            btnDecline.Enabled = False
            ' ButtonApproveClicked may close this form itself, so the lines that follow must not
            ' depend on form state.
            ButtonApproveClicked(txtDocNumber.Text)
            ' The approvals list form is refreshed only when it is set, so the approved document
            ' drops out of its list.
            If frmPODocsApproval IsNot Nothing Then
                frmPODocsApproval.BindIRPOData()
            End If
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    'Function run when user clicks 'Approve' button
    'Checks for current user's approval limit to see if it is sufficient enough
    'to approve the transaction limit.
    Private Sub ButtonApproveClicked(ByVal strCurrentDocNumber As String)


        ' The rows are the approver-limit entries of every approver group attached to the
        ' document. Exactly one row means a single-approver document.
        Dim dtCurrentUser As New DataTable

        Dim sqlCmdUltimateUserApproval As New SqlCommand("SELECT tblApprovalsDocLimit.* FROM tblApprovalsDocLimit(NOLOCK) INNER JOIN tblOrdersDocP_POApprovals(NOLOCK) on tblApprovalsDocLimit.intApproverGroupId = tblOrdersDocP_POApprovals.intGroupId WHERE tblOrdersDocP_POApprovals.strOrdPDocID = @SqlDocNumber", cn)
        sqlCmdUltimateUserApproval.Parameters.AddWithValue("@SqlDocNumber", strCurrentDocNumber)
        Using sqlApp As New SqlDataAdapter(sqlCmdUltimateUserApproval)
            sqlApp.Fill(dtCurrentUser)
        End Using

        If dtCurrentUser.Rows.Count <> 0 Then
            If dtCurrentUser.Rows.Count = 1 Then
                Dim strCurrentUserName As String = PL_oCurrentUser.UserName
                ' A single-approver document whose only approver is the current user is approved
                ' outright with group 0. The notification is then built with priority and last
                ' priority both 1, which gives one recipient row and no next user.
                If strCurrentUserName = dtCurrentUser.Rows(0)("strUserName") Then
                    Dim blnApprove As Boolean = ApproveDocument(strCurrentDocNumber, 0, cboApprovers.SelectedValue)
                    If blnApprove Then
                        'Send notification here for approval (doc and user(s))
                        SendNotificationForResponse(Me.GetUsersToWhomSendNotification(strCurrentDocNumber, 0, 1, 1, 1), ClPOApprovers.PQUserApprovalStatus.Approved.ToString())
                    End If
                    Exit Sub
                End If
            End If
        End If
        ' Every path that gets past the single-approver shortcut runs the rest of the method on
        ' cn, opened here and closed in the Finally at the end.
        Dim sqlCmdCurrentAppUserPriority As SqlCommand = New SqlCommand
        Dim sqlCmdLastAppUserPriority As SqlCommand = New SqlCommand
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If
        Try
            ' Lowest pending (status 0) priority for each approver group of this document. Only
            ' the first returned row is read below; with no pending row, Rows(0) throws and the
            ' Catch shows the error and ends the method.
            sqlCmdCurrentAppUserPriority.CommandText = "select MIN(tblApprovalsDocLimit.priorityLevel) as 'CurrentUserPriority', tblPQApprovalsUserTracking.intGroupId as 'GroupId'  from tblPQApprovalsUserTracking(NOLOCK) inner join tblApprovalsDocLimit(NOLOCK) on tblPQApprovalsUserTracking.intGroupId = tblApprovalsDocLimit.intApproverGroupId and tblApprovalsDocLimit.strUserName = tblPQApprovalsUserTracking.strUserName where strOrdPDocID=@SqlDonNumber and intApprovalStatus=0 group by tblPQApprovalsUserTracking.intGroupId"
            sqlCmdCurrentAppUserPriority.Connection = cn
            sqlCmdCurrentAppUserPriority.Parameters.AddWithValue("@SqlDonNumber", strCurrentDocNumber)

            ' The highest priority level still pending for this document's groups. When the
            ' current priority equals it, the current user is the last approver in the chain.
            sqlCmdLastAppUserPriority.CommandText = "select MAX(priorityLevel) as 'LastUserPriority' from tblApprovalsDocLimit(NOLOCK) inner join tblOrdersDocP_POApprovals(NOLOCK) on tblApprovalsDocLimit.intApproverGroupId = tblOrdersDocP_POApprovals.intGroupId inner join tblPQApprovalsUserTracking(NOLOCK) on tblApprovalsDocLimit.strUserName = tblPQApprovalsUserTracking.strUserName where tblOrdersDocP_POApprovals.strOrdPDocID=@SqlDonNumber AND tblPQApprovalsUserTracking.intApprovalStatus = 0 AND tblPQApprovalsUserTracking.strOrdPDocID=@SqlDonNumber"
            sqlCmdLastAppUserPriority.Connection = cn
            sqlCmdLastAppUserPriority.Parameters.AddWithValue("@SqlDonNumber", strCurrentDocNumber)

            Dim dtCurrentAppUserPriority As New DataTable

            Using sqlAdDon As New SqlDataAdapter(sqlCmdCurrentAppUserPriority)
                sqlAdDon.Fill(dtCurrentAppUserPriority)
            End Using

            Dim intCurrentAppUserPriority As Integer = CType(dtCurrentAppUserPriority.Rows(0)("CurrentUserPriority"), Integer)
            Dim intGroupId As Integer = CType(dtCurrentAppUserPriority.Rows(0)("GroupId"), Integer)
            ' ExecuteScalar needs cn open, which is ensured just above, unlike the adapter fills,
            ' which open and close a closed connection themselves.
            Dim intLastAppUserPriority As Integer = CType(sqlCmdLastAppUserPriority.ExecuteScalar(), Integer)

            ' Counts the pending rows (status 0) for the document across all tracking rows, not
            ' only those in the current user's group.
            Dim arrCurrentApprovals As New List(Of Integer)
            Dim intRemainingApprovalsCount As Integer = 0
            Dim sqlCmdAllUserApprovalWithDoc As New SqlCommand("select intApprovalStatus from tblPQApprovalsUserTracking where strOrdPDocID = @SqlDocNumber", cn)
            sqlCmdAllUserApprovalWithDoc.Parameters.AddWithValue("@SqlDocNumber", strCurrentDocNumber)
            Using sdrApp As SqlDataReader = sqlCmdAllUserApprovalWithDoc.ExecuteReader()
                While sdrApp.Read()

                    arrCurrentApprovals.Add(sdrApp(0))
                End While
            End Using
            For Each value As Integer In arrCurrentApprovals
                If value = 0 Then
                    intRemainingApprovalsCount += 1
                End If
            Next


            Dim sqlCmdNextApprovalLevel As SqlCommand = New SqlCommand("SELECT intNotificationOrder FROM tblPQApprovalsGroup(NOLOCK) WHERE ID=@SqlGroupId", cn)
            sqlCmdNextApprovalLevel.Parameters.AddWithValue("@SqlGroupId", intGroupId)
            ' The group's notification order selects the mode. In mode 2, approvers act one after
            ' another by priority. In mode 1, the document waits until only one pending approval
            ' remains.
            Dim intNextAppLevel As Integer = CType(sqlCmdNextApprovalLevel.ExecuteScalar(), Integer)

            ' Example in mode 2, with priorities 1 to 3 pending: current 1 and last 3 take this
            ' branch and only record the approval. In mode 1 with three pending rows, the approval
            ' is also only recorded. The final approver falls to the Else branch, which finishes
            ' the document.
            If (intCurrentAppUserPriority <> intLastAppUserPriority And intNextAppLevel = 2) Or (intRemainingApprovalsCount > 1 And intNextAppLevel = 1) Then
                UpdateApproverStatus(strCurrentDocNumber, intGroupId, ClPOApprovers.PQUserApprovalStatus.Approved, PL_oCurrentUser.UserName, Nothing)
                ' cn is reopened if the status update left it closed, because the notification
                ' helpers below run ExecuteScalar on it.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                If intNextAppLevel = 2 Then


                    ' Only in sequential mode is the next approver in line told directly that the
                    ' document now waits for them.
                    SendConsecutiveNotificationToApprover(strCurrentDocNumber, intGroupId)
                End If
                'Send notification here for approval (doc and user(s))
                SendNotificationForResponse(Me.GetUsersToWhomSendNotification(strCurrentDocNumber, intGroupId, intCurrentAppUserPriority, intLastAppUserPriority, 1), ClPOApprovers.PQUserApprovalStatus.Approved.ToString())
                ' After the form closes, the awaiting-approval list loses the row that was acted
                ' on. Its grid is then rebound to a fresh query of the current user's pending
                ' documents.
                Me.Close()
                FrmPODocsAwaitingApproval.DocsView.DeleteRow(lastclicked)
                FrmPODocsAwaitingApproval.DocsView.RefreshData()
                Dim clPODocs As New ClPODocsForPOApproval
                Dim dtPODocs As New DataTable
                dtPODocs = clPODocs.GetAllDocsForApproval(PL_oCurrentUser.UserName)
                FrmPODocsAwaitingApproval.grdPOApprovalDocs.DataSource = dtPODocs
                dtPODocs.Dispose()
            Else
                ' TRAC PL-1129 : Set GroupId value; previously it was set to 0
                Dim blnApprove As Boolean = ApproveDocument(strCurrentDocNumber, intGroupId, Nothing)
                If blnApprove Then
                    'Send notification here for approval (doc and user(s))
                    SendNotificationForResponse(Me.GetUsersToWhomSendNotification(strCurrentDocNumber, intGroupId, intCurrentAppUserPriority, intLastAppUserPriority, 1), ClPOApprovers.PQUserApprovalStatus.Approved.ToString())
                End If
            End If
        Catch ex As Exception
            ' The two commands are disposed only on the error path. Errors are shown in a message
            ' box and not rethrown, so the caller continues and refreshes the approvals list.
            sqlCmdCurrentAppUserPriority.Dispose()
            sqlCmdLastAppUserPriority.Dispose()
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closes cn on every path, including the early Exit Sub-free paths through this Try.
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns a table with one row addressed to the document's creator. When intPriority is not 1,
    ''' a second row is added for the approver at the priority just below. intDocStatus 2 adds
    ''' decline-reason columns filled from the form's decline fields.
    ''' </summary>
    Private Function GetUsersToWhomSendNotification(ByVal strCurrentDocNumber As String, ByVal intGroupId As Integer, ByVal intPriority As Integer, ByVal intLastPriority As Integer, ByVal intDocStatus As Integer) As DataTable

        Dim userTable As DataTable

        Dim nextUserName As String = String.Empty

        ' The next approver is looked up only while the chain is not finished. Example: priority 2
        ' with last 3 looks up the user at priority 3 in the group. When priority equals last,
        ' strNextUserName stays empty.
        If intPriority <> intLastPriority Then
            Dim sqlCmdApprovalsDocLimit As New SqlCommand("SELECT strUserName FROM tblApprovalsDocLimit(NOLOCK) WHERE intApproverGroupId = @SQLGroupID AND priorityLevel = @SQLPriority", cn)
            sqlCmdApprovalsDocLimit.Parameters.AddWithValue("@SQLGroupID", intGroupId)
            sqlCmdApprovalsDocLimit.Parameters.AddWithValue("@SQLPriority", intPriority + 1)
            ' ExecuteScalar requires cn to be open already. The callers in this document reach
            ' here with cn opened by ButtonApproveClicked.
            nextUserName = sqlCmdApprovalsDocLimit.ExecuteScalar()
        End If

        Dim newTable As New DataTable
        newTable.Columns.Add("strEmail", GetType(String))
        newTable.Columns.Add("strCellNumber", GetType(String))
        newTable.Columns.Add("strPreferredNotification", GetType(String))
        newTable.Columns.Add("strDocNumber", GetType(String))
        newTable.Columns.Add("dteCreatedDateTime", GetType(Date))
        newTable.Columns.Add("strCreatedUserName", GetType(String))
        newTable.Columns.Add("decDocTotal", GetType(Decimal))
        newTable.Columns.Add("strApprovedUserName", GetType(String))
        newTable.Columns.Add("dteApprovedDateTime", GetType(Date))
        newTable.Columns.Add("strNextUserName", GetType(String))
        newTable.Columns.Add("strVendNumber", GetType(String))
        newTable.Columns.Add("strVendName", GetType(String))
        If intDocStatus = 2 Then
            newTable.Columns.Add("strDeclineReasonCode", GetType(String))
            newTable.Columns.Add("strDeclineReasonDesc", GetType(String))
        End If

        ' The creator's contact details come from a LEFT JOIN, so a creator without a user record
        ' still yields a row with null email and phone. The INNER JOIN to vendors means a document
        ' whose vendor is not found yields no row.
        Dim sqlCmd As New SqlCommand("SELECT tblOrderDocP.dteSystemDate, tblOrderDocP.strUserName, tblOrderDocP.decTotal, tblUsers.strEmail, tblUsers.strCellNumber, tblOrderDocP.strVendName AS strVendNumber, tblVendors.strVendDesc AS strVendName FROM tblOrderDocP(NOLOCK) LEFT JOIN tblUsers(NOLOCK) on tblOrderDocP.strUserName = tblUsers.strUserName INNER JOIN tblVendors(NOLOCK) ON tblOrderDocP.strVendName = tblvendors.strVendName WHERE tblOrderDocP.strOrdPDocID = @SQLDocID", cn)
        sqlCmd.Parameters.AddWithValue("@SQLDocID", strCurrentDocNumber)

        Dim dtPODet As New DataTable
        Using sqlAdPO As New SqlDataAdapter(sqlCmd)
            sqlAdPO.Fill(dtPODet)
        End Using

        Dim dtNotification As New DataTable
        ' The preferred channel in the first row is the current user's own setting from the
        ' approver table, not the creator's.
        sqlCmd = New SqlCommand("SELECT PreferredNotification as strPreferredNotification FROM tblApprovalsDocLimit(NOLOCK) WHERE strUserName = @SQLUserName", cn)
        sqlCmd.Parameters.AddWithValue("@SQLUserName", PL_oCurrentUser.UserName)
        Using sqlAdApp As New SqlDataAdapter(sqlCmd)
            sqlAdApp.Fill(dtNotification)
        End Using

        Dim firstRow As DataRow = newTable.NewRow()
        firstRow("strEmail") = IIf(IsDBNull(dtPODet.Rows(0)("strEmail")), String.Empty, dtPODet.Rows(0)("strEmail").ToString())
        firstRow("strCellNumber") = IIf(IsDBNull(dtPODet.Rows(0)("strCellNumber")), String.Empty, dtPODet.Rows(0)("strCellNumber").ToString())
        ' A stored preference of "none", in any casing, is replaced by EMAIL for the creator's
        ' row, so the creator is still notified by email.
        firstRow("strPreferredNotification") = IIf(dtNotification.Rows(0)("strPreferredNotification").ToString().ToLower() = "none", "EMAIL", dtNotification.Rows(0)("strPreferredNotification".ToString()))
        firstRow("strDocNumber") = strCurrentDocNumber
        ' Dates and totals are round-tripped through strings, so they depend on the current
        ' culture both for formatting and for parsing back.
        firstRow("dteCreatedDateTime") = Convert.ToDateTime(dtPODet.Rows(0)("dteSystemDate").ToString())
        firstRow("strCreatedUserName") = dtPODet.Rows(0)("strUserName").ToString()
        firstRow("decDocTotal") = Convert.ToDecimal(dtPODet.Rows(0)("decTotal").ToString())
        firstRow("strApprovedUserName") = PL_oCurrentUser.UserName
        firstRow("dteApprovedDateTime") = DateTime.Now
        firstRow("strNextUserName") = nextUserName
        firstRow("strVendNumber") = dtPODet.Rows(0)("strVendNumber").ToString()
        firstRow("strVendName") = dtPODet.Rows(0)("strVendName").ToString()
        If intDocStatus = 2 Then
            firstRow("strDeclineReasonCode") = strDeclineReasonCode
            firstRow("strDeclineReasonDesc") = strDeclineReasonDesc
        End If
        newTable.Rows.Add(firstRow)

        ' At priority 1 there is no lower approver, so only the creator is notified.
        If intPriority = 1 Then
            userTable = newTable
        Else
            Dim dtPODetPrev As New DataTable
            ' The subqueries return the preference, email and phone of the approver one priority
            ' below in the same group. Example: priority 3 reads the level-2 approver. The
            ' document's own date, creator and total are repeated in this row.
            sqlCmd = New SqlCommand("SELECT dteSystemDate, strUserName, decTotal, ISNULL((SELECT PreferredNotification FROM tblApprovalsDocLimit(NOLOCK) WHERE intApproverGroupId = @SQLGroupID AND priorityLevel = @SQLPriority), '') AS strPreferredNotification, (SELECT tblUsers.strEmail FROM tblApprovalsDocLimit(NOLOCK) JOIN tblUsers(NOLOCK) ON tblApprovalsDocLimit.strUserName = tblUsers.strUserName WHERE intApproverGroupId = @SQLGroupID AND priorityLevel = @SQLPriority) AS strEmail, (SELECT tblUsers.strCellNumber FROM tblApprovalsDocLimit(NOLOCK) JOIN tblUsers(NOLOCK) ON tblApprovalsDocLimit.strUserName = tblUsers.strUserName WHERE intApproverGroupId = @SQLGroupID AND priorityLevel = @SQLPriority) AS strCellNumber, tblOrderDocP.strVendName AS strVendNumber, tblVendors.strVendDesc AS strVendName FROM tblOrderDocP(NOLOCK) INNER JOIN tblVendors(NOLOCK) ON tblOrderDocP.strVendName = tblvendors.strVendName WHERE strOrdPDocID = @SQLDocID", cn)
            sqlCmd.Parameters.AddWithValue("@SQLDocID", strCurrentDocNumber)
            sqlCmd.Parameters.AddWithValue("@SQLGroupID", intGroupId)
            sqlCmd.Parameters.AddWithValue("@SQLPriority", intPriority - 1)
            Using sqlAdPOPrev As New SqlDataAdapter(sqlCmd)
                sqlAdPOPrev.Fill(dtPODetPrev)
            End Using

            Dim secondRow As DataRow = newTable.NewRow()
            secondRow("strEmail") = IIf(IsDBNull(dtPODetPrev.Rows(0)("strEmail")), String.Empty, dtPODetPrev.Rows(0)("strEmail").ToString())
            secondRow("strCellNumber") = IIf(IsDBNull(dtPODetPrev.Rows(0)("strCellNumber")), String.Empty, dtPODetPrev.Rows(0)("strCellNumber").ToString())
            ' Unlike the creator row, a preference the subquery could not find arrives as an empty
            ' string, not "none". SendNotificationForResponse later turns that empty value into
            ' NONE, so nothing is sent for it.
            secondRow("strPreferredNotification") = IIf(dtPODetPrev.Rows(0)("strPreferredNotification").ToString().ToLower() = "none", "EMAIL", dtPODetPrev.Rows(0)("strPreferredNotification".ToString()))
            secondRow("strDocNumber") = strCurrentDocNumber
            secondRow("dteCreatedDateTime") = Convert.ToDateTime(dtPODetPrev.Rows(0)("dteSystemDate").ToString())
            secondRow("strCreatedUserName") = dtPODetPrev.Rows(0)("strUserName").ToString()
            secondRow("decDocTotal") = Convert.ToDecimal(dtPODetPrev.Rows(0)("decTotal").ToString())
            secondRow("strApprovedUserName") = PL_oCurrentUser.UserName
            secondRow("dteApprovedDateTime") = DateTime.Now
            secondRow("strNextUserName") = nextUserName
            secondRow("strVendNumber") = dtPODetPrev.Rows(0)("strVendNumber").ToString()
            secondRow("strVendName") = dtPODetPrev.Rows(0)("strVendName").ToString()
            If intDocStatus = 2 Then
                secondRow("strDeclineReasonCode") = strDeclineReasonCode
                secondRow("strDeclineReasonDesc") = strDeclineReasonDesc
            End If
            newTable.Rows.Add(secondRow)

            userTable = newTable
        End If

        Return userTable
    End Function

    ''' <summary>
    ''' Sends the response message to each row of dt, using a template that has SMS and email
    ''' variants. The template is used only when exactly one message row comes back; otherwise both
    ''' variants are empty and no message goes out.
    ''' </summary>
    Private Sub SendNotificationForResponse(ByVal dt As DataTable, ByVal strDocStatus As String)

        Dim clPOApps As New ClPOApprovers

        Dim dtNotificationMessage As DataTable = clPOApps.GetNotificationMessages(ClPOApprovers.ApproverType.PurchaseOrder, ClPOApprovers.ApproverNotificationType.Response_Message)
        Dim strNotificationSMS As String = If(Not IsNothing(dtNotificationMessage) AndAlso dtNotificationMessage.Rows.Count = 1, dtNotificationMessage.Rows(0)("NotificationSMS").ToString(), String.Empty)
        Dim strNotificationEMAIL As String = If(Not IsNothing(dtNotificationMessage) AndAlso dtNotificationMessage.Rows.Count = 1, dtNotificationMessage.Rows(0)("NotificationEMAIL").ToString(), String.Empty)


        For rowCount As Integer = 0 To dt.Rows.Count - 1 Step 1
            ' A blank preference and any casing of "none" are both normalized to "NONE". That
            ' value contains neither SMS nor EMAIL, so such rows are skipped.
            If String.IsNullOrWhiteSpace(dt.Rows(rowCount)("strPreferredNotification").ToString()) Then
                dt.Rows(rowCount)("strPreferredNotification") = "NONE"
            ElseIf dt.Rows(rowCount)("strPreferredNotification").ToString().ToLower() = "none" Then
                dt.Rows(rowCount)("strPreferredNotification") = "NONE"
            End If
            ' Contains is case-sensitive and checks for a substring, so a value mentioning both
            ' channels sends both messages, while lowercase "sms" sends nothing.
            If dt.Rows(rowCount)("strPreferredNotification").ToString().Contains("SMS") Then
                Dim strPhoneNumber As String = ""
                Try
                    strPhoneNumber = Trim(dt.Rows(rowCount)("strCellNumber").ToString())
                    If strPhoneNumber Is Nothing Then strPhoneNumber = ""
                Catch ex As Exception
                    strPhoneNumber = ""
                End Try

                ' An SMS goes out only when the row has a phone number and the SMS template is not
                ' blank.
                If strPhoneNumber.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(strNotificationSMS) Then

                    Dim strNextUserSMS As String
                    strNextUserSMS = strNotificationSMS
                    ' Placeholders filled in: *NN* document number, *DD* creation short date, *UU*
                    ' approving user, *TT* total, *PP* vendor number, *MM* vendor name, *AA*
                    ' status text.
                    strNextUserSMS = Replace(strNextUserSMS, "*NN*", dt.Rows(rowCount)("strDocNumber"))
                    strNextUserSMS = Replace(strNextUserSMS, "*DD*", FormatDateTime(Convert.ToDateTime(dt.Rows(rowCount)("dteCreatedDateTime")), DateFormat.ShortDate))
                    strNextUserSMS = Replace(strNextUserSMS, "*UU*", dt.Rows(rowCount)("strApprovedUserName"))
                    ' The total is taken from the form's nudTotal rather than the row's
                    ' decDocTotal. The home currency symbol is prefixed only when the exchange
                    ' control is hidden.
                    If nudExchange.Visible Then
                        strNextUserSMS = Replace(strNextUserSMS, "*TT*",
                                                 "Total: " & FormatNumber(CDec(nudTotal.Text), 2))
                    Else
                        strNextUserSMS = Replace(strNextUserSMS, "*TT*",
                                  "Total: " & PL_HomeCurrencySymbol & FormatNumber(CDec(nudTotal.Text), 2))
                    End If

                    strNextUserSMS = Replace(strNextUserSMS, "*PP*", dt.Rows(rowCount)("strVendNumber"))
                    strNextUserSMS = Replace(strNextUserSMS, "*MM*", dt.Rows(rowCount)("strVendName"))
                    strNextUserSMS = Replace(strNextUserSMS, "*AA*", strDocStatus)
                    ' A rejection appends the form's decline reason code and description after the
                    ' template text.
                    If strDocStatus = ClPOApprovers.PQUserApprovalStatus.Rejected.ToString() Then
                        strNextUserSMS = strNextUserSMS + " Reason Code is: " & strDeclineReasonCode
                        strNextUserSMS = strNextUserSMS + " and Reason is: " & strDeclineReasonDesc & "."
                    End If

                    SendSMSNotificationForPOApproval(strPhoneNumber, strNextUserSMS)
                End If
            End If

            ' The email check runs independently of the SMS check, so a row can get both messages.
            If dt.Rows(rowCount)("strPreferredNotification").ToString().Contains("EMAIL") Then
                Dim strEmailAddress As String = ""
                Try
                    strEmailAddress = Trim(dt.Rows(rowCount)("strEmail").ToString())
                    If strEmailAddress Is Nothing Then strEmailAddress = ""
                Catch ex As Exception
                    strEmailAddress = ""
                End Try

                If strEmailAddress.Length > 0 Then

                    ' A blank email template skips the row; this is the last step in the loop
                    ' body, so nothing else is lost for that row.
                    If String.IsNullOrWhiteSpace(strNotificationEMAIL) Then Continue For

                    Dim strNextUserEmail As String
                    Dim eMilMns As New clEmail
                    strNextUserEmail = strNotificationEMAIL
                    strNextUserEmail = Replace(strNextUserEmail, "*NN*", dt.Rows(rowCount)("strDocNumber"))
                    strNextUserEmail = Replace(strNextUserEmail, "*DD*", FormatDateTime(Convert.ToDateTime(dt.Rows(rowCount)("dteCreatedDateTime")), DateFormat.ShortDate))
                    strNextUserEmail = Replace(strNextUserEmail, "*UU*", dt.Rows(rowCount)("strApprovedUserName"))
                    If nudExchange.Visible Then
                        strNextUserEmail = Replace(strNextUserEmail, "*TT*",
                                               "Total: " & FormatNumber(CDec(nudTotal.Text), 2))
                    Else
                        strNextUserEmail = Replace(strNextUserEmail, "*TT*",
                                                   "Total: " & PL_HomeCurrencySymbol & FormatNumber(CDec(nudTotal.Text), 2))
                    End If

                    strNextUserEmail = Replace(strNextUserEmail, "*PP*", dt.Rows(rowCount)("strVendNumber"))
                    strNextUserEmail = Replace(strNextUserEmail, "*MM*", dt.Rows(rowCount)("strVendName"))
                    strNextUserEmail = Replace(strNextUserEmail, "*AA*", strDocStatus)
                    If strDocStatus = ClPOApprovers.PQUserApprovalStatus.Rejected.ToString() Then
                        strNextUserEmail = strNextUserEmail + " Reason Code is: " & strDeclineReasonCode
                        strNextUserEmail = strNextUserEmail + " and Reason is: " & strDeclineReasonDesc & "."
                    End If

                    ' The subject is fixed. The "True" string and False are passed through to
                    ' clEmail.SendMail unchanged.
                    eMilMns.SendMail(strEmailAddress, "Purchase Quote Approval", strNextUserEmail, "", Nothing, CStr(True), False)
                End If
            End If
        Next

    End Sub

#End Region


End Class
End Namespace
