' Drives the approval workflow for credit request documents on the sales form. Approving, and the
' grid's resend button, both end in SendNotificatioToPOApprover. It fills a stored SMS or email
' template and sends it to each pending approver in a DataTable that callers build with a fixed
' set of columns. ButtonApproveClicked records the current user's approval and checks whether the
' pending priority level is the last one. If it is, the document is approved; if not,
' SendConsecutiveNotificationToApprover may alert the next approver. Each method opens and closes
' cn around its own queries, and the templates read the form's txtDocNumber and nudTotal values.
Imports System.Data.SqlClient
Imports RennoLia.Maps
Imports Palladium.Common
Imports Mimekit
Imports MimeKit.Text
Imports DevExpress.Utils.Text.Internal
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports C1.C1Excel
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only rows whose strDocStatus equals the Pending enum name are sent anything. The table must
    ''' hold strUserName, PreferredNotification, strDocStatus, strCNCreatedUName, strCustomerNumber
    ''' and strCustomerName. SMS and email are checked separately, so one approver can get both.
    ''' </summary>
    Private Sub SendNotificatioToPOApprover(dt As DataTable, Optional blnIsRequiredToGeneratePDF As Boolean = False)
        Dim objClCancelOrders As New ClPOApprovers
        ' Fetched once before the loop; its first row supplies both templates for every recipient.
        ' An empty result therefore fails only when a message is actually being built.
        Dim dtCNNotifications As DataTable = objClCancelOrders.GetNotificationMessages(ClPOApprovers.ApproverType.CreditRequest, ClPOApprovers.ApproverNotificationType.Request_Message)
        For intRow_Index = 0 To dt.Rows.Count - 1
            If dt.Rows(intRow_Index)("strDocStatus") = ClPOApprovers.PQUserApprovalStatus.Pending.ToString Then
                Dim intPhoneNumber As String
                ' Contains is used, so a preference value naming both channels matches here and
                ' again at the EMAIL test below.
                If dt.Rows(intRow_Index)("PreferredNotification").ToString.Contains("SMS") Then
                    intPhoneNumber = ""
                    Try
                        ' Any exception from the lookup, like a Nothing result, leaves an empty
                        ' number, which skips the SMS for this approver without stopping the loop.
                        intPhoneNumber = Trim(objClCancelOrders.GetApproverCellNumber(dt.Rows(intRow_Index)("strUserName")))
                        If intPhoneNumber Is Nothing Then
                            intPhoneNumber = ""
                        End If

                    Catch ex As Exception
                        intPhoneNumber = ""
                    End Try
                    If intPhoneNumber.Length > 0 Then
                        'Send SMS to approver
                        Dim strSMSMessage As String = dtCNNotifications.Rows(0)("NotificationSMS")
                        ' Placeholders are replaced in turn: *NN* doc number, *DD* today's short
                        ' date, *UU* the row's creator name, *TT* total, *PP* customer number,
                        ' *MM* customer name.
                        strSMSMessage = Replace(strSMSMessage, "*NN*", txtDocNumber.Text)
                        strSMSMessage = Replace(strSMSMessage, "*DD*", FormatDateTime(Now, DateFormat.ShortDate))
                        strSMSMessage = Replace(strSMSMessage, "*UU*", dt.Rows(intRow_Index)("strCNCreatedUName"))
                        If nudExchange.Visible Then
                            ' The total is shown as its absolute value, so "-150.5" becomes
                            ' "Total: 150.50". The home currency symbol is prefixed only when
                            ' nudExchange is hidden.
                            strSMSMessage = Replace(strSMSMessage, "*TT*", "Total: " & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                        Else
                            strSMSMessage = Replace(strSMSMessage, "*TT*", "Total: " & PL_HomeCurrencySymbol & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                        End If

                        strSMSMessage = Replace(strSMSMessage, "*PP*", dt.Rows(intRow_Index)("strCustomerNumber"))
                        strSMSMessage = Replace(strSMSMessage, "*MM*", dt.Rows(intRow_Index)("strCustomerName"))
                        SendSMSNotificationForPOApproval(intPhoneNumber, strSMSMessage)
                    End If
                End If
                Dim strEmail As String
                If dt.Rows(intRow_Index)("PreferredNotification").ToString.Contains("EMAIL") Then
                    strEmail = ""
                    Try
                        ' Same fallback as the SMS path: a failed or Nothing address becomes empty
                        ' and the email is skipped.
                        strEmail = Trim(objClCancelOrders.GetApproverEmailAddress(dt.Rows(intRow_Index)("strUserName")))
                        If strEmail Is Nothing Then
                            strEmail = ""
                        End If
                    Catch ex As Exception
                        strEmail = ""
                    End Try
                    If strEmail.Length > 0 Then
                        'Send EMAIL to approver
                        Dim objEmail As New clEmail
                        ' The email body uses the same placeholder set as the SMS, filled from the
                        ' NotificationEMAIL column of the same template row.
                        Dim strMailBody As String = dtCNNotifications.Rows(0)("NotificationEMAIL")
                        strMailBody = Replace(strMailBody, "*NN*", txtDocNumber.Text)
                        strMailBody = Replace(strMailBody, "*DD*", FormatDateTime(Now, DateFormat.ShortDate))
                        strMailBody = Replace(strMailBody, "*UU*", dt.Rows(intRow_Index)("strCNCreatedUName"))
                        If nudExchange.Visible Then
                            strMailBody = Replace(strMailBody, "*TT*", "Total: " & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                        Else
                            strMailBody = Replace(strMailBody, "*TT*", "Total: " & PL_HomeCurrencySymbol & FormatNumber(IIf(CDec(nudTotal.Text) < 0, CDec(nudTotal.Text) * -1, CDec(nudTotal.Text)), 2))
                        End If
                        strMailBody = Replace(strMailBody, "*PP*", dt.Rows(intRow_Index)("strCustomerNumber"))
                        strMailBody = Replace(strMailBody, "*MM*", dt.Rows(intRow_Index)("strCustomerName"))
                        Dim strDocToBeAttached As String = ""
                        ' When requested, the PDF is generated again for each emailed approver.
                        ' Otherwise an empty attachment path is passed.
                        If blnIsRequiredToGeneratePDF Then
                            strDocToBeAttached = GeneratePDFForCR()
                        End If
                        objEmail.SendMail(strEmail, "Credit Request Approval", strMailBody, strDocToBeAttached, Nothing, True, False)
                    End If
                End If

            End If
        Next

    End Sub
    ''' <summary>
    ''' Approves strCurrentDocNumber for the current user. One path handles a document with a single
    ''' configured approver. The other compares priority levels to decide between passing the
    ''' document to the next level and approving it outright.
    ''' </summary>
    Private Sub ButtonApproveClicked(strCurrentDocNumber As String)

        'Check if this is the last approver of the document
        Dim dtDocApproverGroupID As New DataTable


        ' Lists every approver-limit row in the groups linked to this document, used to detect the
        ' single-approver case.
        Dim commandSelectDocApproverGroupId As New SqlClient.SqlCommand("SELECT tblApprovalsDocLimit.* FROM tblApprovalsDocLimit INNER JOIN tblOrdersDoc_CNApprovals ON tblApprovalsDocLimit.intApproverGroupId = tblOrdersDoc_CNApprovals.intGroupId WHERE tblOrdersDoc_CNApprovals.strOrdDocID = @SqlDocNumber", cn)
        commandSelectDocApproverGroupId.Parameters.AddWithValue("@SqlDocNumber", strCurrentDocNumber)
        Using sda As New SqlDataAdapter(commandSelectDocApproverGroupId)
            sda.Fill(dtDocApproverGroupID)
        End Using

        ' Taken only when exactly one approver row exists and it belongs to the current user. The
        ' group then comes from cboApprovers rather than from the tracking tables.
        If dtDocApproverGroupID.Rows.Count <> 0 AndAlso dtDocApproverGroupID.Rows.Count = 1 AndAlso PL_oCurrentUser.UserName = dtDocApproverGroupID.Rows(0)("strUserName") Then
            UpdateApproverStatus(strCurrentDocNumber, cboApprovers.SelectedValue, ClPOApprovers.PQUserApprovalStatus.Approved, PL_oCurrentUser.UserName, Nothing)
            'This line of code is to send notification
            Dim dtApproversNotification As DataTable = GetUsersToWhomSendNotification(strCurrentDocNumber, Nothing, ClPOApprovers.PQApprovalType.Approve, 1, ClPOApprovers.PQUserApprovalStatus.ApprovalRequired)
            SendNotificationForResponse(dtApproversNotification, ClPOApprovers.PQUserApprovalStatus.Approved.ToString)

            ' With the sole approver done, the whole document is approved straight away.
            ApproveDocument(strCurrentDocNumber)

        Else
            Dim sqlcommandForCurrentUser As New SqlClient.SqlCommand
            Dim sqlCommandForLastApprover As New SqlClient.SqlCommand

            ' Opened here because ExecuteScalar below needs an open cn; the Finally block closes
            ' it on both success and failure.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Try


                ' Finds the lowest priority level that still has a pending approver
                ' (intApprovalStatus = 0) in each group. Only the first row is read. If nothing is
                ' pending, Rows(0) throws and the Catch below shows the error and ends the method
                ' without approving anything.
                sqlcommandForCurrentUser.CommandText = "SELECT MIN(tblApprovalsDocLimit.priorityLevel) AS 'CurrentUserPriority' ,tblCNApprovalsUserTracking.intGroupId AS 'GroupId' FROM tblCNApprovalsUserTracking INNER JOIN tblApprovalsDocLimit ON tblCNApprovalsUserTracking.intGroupId = tblApprovalsDocLimit.intApproverGroupId AND tblApprovalsDocLimit.strUserName = tblCNApprovalsUserTracking.strUserName WHERE strOrdDocID = @SqlDocNumber AND intApprovalStatus = 0 GROUP BY tblCNApprovalsUserTracking.intGroupId "
                sqlcommandForCurrentUser.Connection = cn
                sqlcommandForCurrentUser.Parameters.AddWithValue("@SqlDocNumber", strCurrentDocNumber)

                ' Highest priority level among approvers still pending on this document, used to
                ' tell whether the level being approved is the last one.
                sqlCommandForLastApprover.CommandText = "SELECT MAX(priorityLevel) AS 'LastUserPriority' FROM tblApprovalsDocLimit INNER JOIN tblOrdersDoc_CNApprovals ON tblApprovalsDocLimit.intApproverGroupId = tblOrdersDoc_CNApprovals.intGroupId INNER JOIN tblCNApprovalsUserTracking ON tblApprovalsDocLimit.strUserName = tblCNApprovalsUserTracking.strUserName WHERE tblOrdersDoc_CNApprovals.strOrdDocID = @SqlDocNumber AND tblCNApprovalsUserTracking.intApprovalStatus = 0 AND tblCNApprovalsUserTracking.strOrdDocID = @SqlDocNumber"
                sqlCommandForLastApprover.Connection = cn
                sqlCommandForLastApprover.Parameters.AddWithValue("@SqlDocNumber", strCurrentDocNumber)

                Dim dt As New DataTable
                Using da As New SqlClient.SqlDataAdapter(sqlcommandForCurrentUser)

                    da.Fill(dt)

                End Using

                Dim intCurrentUserPriority As Integer

                ' Only the first group row is used. With no ORDER BY, which group comes first when
                ' several have pending approvers is left to the server.
                intCurrentUserPriority = dt.Rows(0)("CurrentUserPriority")

                Dim intCurrentGroupId As Integer

                intCurrentGroupId = dt.Rows(0)("GroupId")

                Dim intLastApproverPriority As Integer

                ' If no pending approvers remain, this gives DBNull, the conversion throws and the
                ' Catch reports it.
                intLastApproverPriority = sqlCommandForLastApprover.ExecuteScalar

                ' Example: current level 1 and last level 3 approve this level and keep the
                ' document open for the next. Levels 3 and 3 mean the final level is approving, so
                ' the Else branch approves the document.
                If intCurrentUserPriority <> intLastApproverPriority Then
                    UpdateApproverStatus(strCurrentDocNumber, intCurrentGroupId, ClPOApprovers.PQUserApprovalStatus.Approved, PL_oCurrentUser.UserName, Nothing)
                    ' UpdateApproverStatus runs between the two checks, so the state is tested
                    ' again before ExecuteScalar.
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    Dim commandGetNotificationOrder As New SqlClient.SqlCommand("SELECT intNotificationOrder FROM tblPQApprovalsGroup WHERE ID=@SqlGroupId", cn)
                    commandGetNotificationOrder.Parameters.AddWithValue("@SqlGroupId", intCurrentGroupId)

                    ' The next approver is alerted individually only when the group's notification
                    ' order is Notify_Approvers_Consecutively.
                    If CInt(commandGetNotificationOrder.ExecuteScalar) = ClPOApprovers.PQApproverNotificationOrder.Notify_Approvers_Consecutively Then
                        'Send notification to the next priority level
                        SendConsecutiveNotificationToApprover(strCurrentDocNumber, intCurrentGroupId)
                    End If

                    Dim dtApproversNotification As DataTable = GetUsersToWhomSendNotification(strCurrentDocNumber, intCurrentGroupId, intCurrentUserPriority, intLastApproverPriority, ClPOApprovers.PQUserApprovalStatus.ApprovalRequired)
                    SendNotificationForResponse(dtApproversNotification, ClPOApprovers.PQUserApprovalStatus.Approved.ToString)

                    ' After closing, the awaiting-approval list drops the row at lastclicked and
                    ' is rebound to a fresh query for the current user.
                    Me.Close()


                    FrmPODocsAwaitingApproval.DocsView.DeleteRow(lastclicked)
                    FrmPODocsAwaitingApproval.DocsView.RefreshData()
                    Dim objClcDocsForPOApproval As New ClPODocsForPOApproval
                    Dim dtDocsAwaitingApproval As New DataTable
                    dtDocsAwaitingApproval = objClcDocsForPOApproval.GetAllDocsForApproval(PL_oCurrentUser.UserName)
                    FrmPODocsAwaitingApproval.grdPOApprovalDocs.DataSource = dtDocsAwaitingApproval
                    dtDocsAwaitingApproval.Dispose()
                Else
                    ' Same status update and response notification as above, followed by full
                    ' document approval because no later level remains.
                    UpdateApproverStatus(strCurrentDocNumber, intCurrentGroupId, ClPOApprovers.PQUserApprovalStatus.Approved, PL_oCurrentUser.UserName, Nothing)
                    Dim dtApproversNotification As DataTable = GetUsersToWhomSendNotification(strCurrentDocNumber, intCurrentGroupId, intCurrentUserPriority, intLastApproverPriority, ClPOApprovers.PQUserApprovalStatus.ApprovalRequired)
                    SendNotificationForResponse(dtApproversNotification, ClPOApprovers.PQUserApprovalStatus.Approved.ToString)

                    ApproveDocument(strCurrentDocNumber)

                End If

            Catch ex As Exception
                ' The commands are disposed and the message shown only when an exception occurs;
                ' the form stays open in that case.
                sqlcommandForCurrentUser.Dispose()

                sqlCommandForLastApprover.Dispose()
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            End Try

        End If


    End Sub
    ''' <summary>
    ''' Finds the approver to alert next in one group and sends them the request with a PDF. It
    ''' opens cn only if needed and closes it only when it opened it, so a caller holding cn open
    ''' keeps it open.
    ''' </summary>
    Private Sub SendConsecutiveNotificationToApprover(strDocNumber As String, intGroupId As Integer)
        Dim blnCloseConnectionAtEnd As Boolean = False
        If cn.State <> ConnectionState.Open Then
            cn.Open()
            blnCloseConnectionAtEnd = True
        End If
        Dim dtPOApprovers As New DataTable
        ' These columns match what SendNotificatioToPOApprover reads, and the status is set to
        ' Pending so its filter lets the row through.
        dtPOApprovers.Columns.Add("strUserName", GetType(String))
        dtPOApprovers.Columns.Add("PreferredNotification", GetType(String))
        dtPOApprovers.Columns.Add("strDocStatus", GetType(String))
        dtPOApprovers.Columns.Add("strCNCreatedUName", GetType(String))
        ' Picks approvers in the group at the lowest priority level still pending, for an
        ' uncleared document of intDocType 1. They must have an approver type equal to the
        ' consecutive order value and their own pending tracking row.
        Dim commandToGetApprove As New SqlClient.SqlCommand("SELECT strUserName ,PreferredNotification ,intApproverGroupId FROM tblApprovalsDocLimit WHERE priorityLevel =( SELECT MIN(tblApprovalsDocLimit.priorityLevel) FROM tblApprovalsDocLimit INNER JOIN tblCNApprovalsUserTracking ON tblApprovalsDocLimit.intApproverGroupId = tblCNApprovalsUserTracking.intGroupId AND tblApprovalsDocLimit.strUserName = tblCNApprovalsUserTracking.strUserName INNER JOIN tblOrderDoc ON tblCNApprovalsUserTracking.strOrdDocID = tblOrderDoc.strOrdDocID WHERE tblCNApprovalsUserTracking.strOrdDocID = @SqlDocNumber AND tblApprovalsDocLimit.intApproverGroupId = @SqlGroupId AND tblCNApprovalsUserTracking.intApprovalStatus = 0 AND tblOrderDoc.bitCleared = 0 AND tblOrderDoc.intDocType = 1) AND intApproverGroupId = @SqlGroupId AND intApproverType = " & ClPOApprovers.PQApproverNotificationOrder.Notify_Approvers_Consecutively & " AND EXISTS (SELECT 1 FROM tblCNApprovalsUserTracking AS t WHERE t.strOrdDocID = @SqlDocNumber AND t.intGroupId = @SqlGroupId AND t.strUserName = tblApprovalsDocLimit.strUserName AND t.intApprovalStatus = 0)", cn)
        commandToGetApprove.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
        commandToGetApprove.Parameters.AddWithValue("@SqlGroupId", intGroupId)

        Using dr As SqlDataReader = commandToGetApprove.ExecuteReader
            ' Only the first matching row is read, so at most one approver is notified per call.
            If dr.HasRows Then
                dr.Read()
                dtPOApprovers.Rows.Add(dr("strUserName"), dr("PreferredNotification"), ClPOApprovers.PQUserApprovalStatus.Pending.ToString)
            End If
            dr.Close()
        End Using
        ' Added after the approver row exists, so that row holds nulls in these columns until the
        ' loop below fills them.
        dtPOApprovers.Columns.Add("strCustomerNumber", GetType(String))
        dtPOApprovers.Columns.Add("strCustomerName", GetType(String))


        ' The document's strUserName becomes the *UU* name in the message; the customer number and
        ' description come from the joined customer record.
        Dim commandGetCustomerInfo As New SqlClient.SqlCommand("SELECT strUserName,tblOrderDoc.strCustName AS 'strCustNumber', tblCustomers.strCustDesc AS 'strCustName'  FROM tblOrderDoc   JOIN tblCustomers ON tblOrderDoc.strCustName =  tblcustomers.strCustName  WHERE strOrdDocID=@SqlDocNumber", cn)
        commandGetCustomerInfo.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
        Dim cnstrCustomerNumber As String = String.Empty
        Dim cnstrCustomerName As String = String.Empty
        Dim strDoCreatedUName As String = String.Empty
        Using dr As SqlDataReader = commandGetCustomerInfo.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                strDoCreatedUName = dr("strUserName")
                cnstrCustomerNumber = dr("strCustNumber")
                cnstrCustomerName = dr("strCustName")
            End If
            dr.Close()
        End Using

        ' Copies the shared document details into every approver row; with no approver found the
        ' loop does nothing.
        For intRow_Index = 0 To dtPOApprovers.Rows.Count - 1
            dtPOApprovers.Rows(intRow_Index)("strCNCreatedUName") = strDoCreatedUName
            dtPOApprovers.Rows(intRow_Index)("strCustomerNumber") = cnstrCustomerNumber
            dtPOApprovers.Rows(intRow_Index)("strCustomerName") = cnstrCustomerName
        Next

        ' Sends nothing when no eligible approver was found.
        If dtPOApprovers.Rows.Count <> 0 Then
            SendNotificatioToPOApprover(dtPOApprovers, True)
        End If

        If blnCloseConnectionAtEnd Then
            cn.Close()
        End If
    End Sub
    ''' <summary>
    ''' Resends the request to the approver on the clicked grid row, unless that approver has
    ''' already approved or rejected.
    ''' </summary>
    Private Sub flxApprovers_CellButtonClick(sender As Object, e As Global.C1.Win.C1FlexGrid.RowColEventArgs) Handles flxApprovers.CellButtonClick
        Dim _intId As Integer = flxApprovers.Item(e.Row, "intApprovalStatusId")
        Dim _strStatus As String = flxApprovers.Item(e.Row, "strApprovalStatus")
        Dim _strNotification As String = flxApprovers.Item(e.Row, "strNotification")
        Dim _strApproverName As String = flxApprovers.Item(e.Row, "strApproverName")

        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmdGetUserName As New SqlClient.SqlCommand("SELECT strUserName FROM tblCNApprovalsUserTracking WHERE ID=@SqlID", cn)
        cmdGetUserName.Parameters.AddWithValue("@SqlID", _intId)
        ' Replaces the grid's display name with the tracking row's user name, which the sender
        ' uses for the phone and email lookups.
        _strApproverName = cmdGetUserName.ExecuteScalar

        Dim cmdGetDocumentOwnerId As New SqlClient.SqlCommand("SELECT strUserName FROM tblOrderDoc WHERE strOrdDocID=@SqlDocNumber", cn)
        cmdGetDocumentOwnerId.Parameters.AddWithValue("@SqlDocNumber", txtDocNumber.Text)
        Dim strDocumentOwnerId As String = cmdGetDocumentOwnerId.ExecuteScalar

        ' cn is closed here and reopened below, so the status check runs with no open cn.
        If cn.State <> ConnectionState.Closed Then cn.Close()

        Select Case _strStatus
            ' Already-final approvals get an information message naming the approver instead of a
            ' new notification.
            Case ClPOApprovers.PQUserApprovalStatus.Approved.ToString, ClPOApprovers.PQUserApprovalStatus.Rejected.ToString
                MessageBox.Show("This Document has already been " & _strStatus & " by " & _strApproverName & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub
        End Select

        If cn.State <> ConnectionState.Open Then cn.Open()

        Dim dt As New DataTable
        dt.Columns.Add("strUserName", GetType(String))
        dt.Columns.Add("PreferredNotification", GetType(String))
        dt.Columns.Add("strDocStatus", GetType(String))
        dt.Columns.Add("strCNCreatedUName", GetType(String))
        dt.Columns.Add("strCustomerNumber", GetType(String))
        dt.Columns.Add("strCustomerName", GetType(String))

        Dim cmdGetCustomerInfo As New SqlClient.SqlCommand("Select strUsername,tblOrderDoc.strCustName As 'strCustNumber', tblCustomers.strCustDesc AS 'strCustName'  FROM tblOrderDoc   JOIN tblCustomers ON tblOrderDoc.strCustName =  tblcustomers.strCustName  WHERE strOrdDocID=@SqlDocNumber", cn)
        cmdGetCustomerInfo.Parameters.AddWithValue("@SqlDocNumber", txtDocNumber.Text)
        Dim cnstrCustomerNumber As String = String.Empty
        Dim cnstrCustomerName As String = String.Empty
        Using dr As SqlDataReader = cmdGetCustomerInfo.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                ' Overwrites the owner value from the earlier query with the same column from this
                ' one; it becomes the *UU* name.
                strDocumentOwnerId = dr("strUserName")
                cnstrCustomerNumber = dr("strCustNumber")
                cnstrCustomerName = dr("strCustName")
            End If

        End Using
        If cn.State <> ConnectionState.Closed Then cn.Close()

        ' The grid's status is passed through unchanged, so the sender sends only when it equals
        ' the Pending name. The confirmation message below is shown in every case.
        dt.Rows.Add(_strApproverName, _strNotification, _strStatus, strDocumentOwnerId, cnstrCustomerNumber, cnstrCustomerName)
        SendNotificatioToPOApprover(dt, True)
        MessageBox.Show("Notification has been sent To " & _strApproverName & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub
    ''' <summary>
    ''' Column 6 holds the notification button. Row 0 is excluded as the header, and the tooltip
    ''' appears only on editable rows; every other cell clears it.
    ''' </summary>
    Private Sub flxApprovers_MouseEnterCell(sender As Object, e As Global.C1.Win.C1FlexGrid.RowColEventArgs) Handles flxApprovers.MouseEnterCell
        If e.Col = 6 And e.Row > 0 Then
            If flxApprovers.Rows(e.Row).AllowEditing Then
                tooltipForApproverData.SetToolTip(flxApprovers, "Send Notification")
            End If
        Else
            tooltipForApproverData.SetToolTip(flxApprovers, String.Empty)
        End If
    End Sub
    ''' <summary>
    ''' Clears the tooltip when leaving the button cell of an editable data row, matching the
    ''' condition used on enter.
    ''' </summary>
    Private Sub flxApprovers_MouseLeaveCell(sender As Object, e As Global.C1.Win.C1FlexGrid.RowColEventArgs) Handles flxApprovers.MouseLeaveCell
        If e.Col = 6 And e.Row > 0 Then
            If flxApprovers.Rows(e.Row).AllowEditing Then
                tooltipForApproverData.SetToolTip(flxApprovers, String.Empty)
            End If
        End If
    End Sub

End Class
End Namespace
