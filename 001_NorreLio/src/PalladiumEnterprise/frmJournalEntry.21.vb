' Records a journal-entry decline, notifies the people involved, and lets a user re-send a
' notification from the approvers grid. DeclineTrackingDatarecord writes the decline in one
' transaction, then stores the reason in the two form fields. It then passes
' GetUsersToWhomSendNotification's table to SendNotificationForResponse, which fills message
' templates and sends by email or queued SMS through SendSMSNotificationForPOApproval. Every
' method shares the form's connection cn, opening it when it is not open. The decline path and the
' SMS queue close cn when they finish, so later callers must reopen it.
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by DeclineTrackingDatarecord before the notification table is built;
    ''' GetUsersToWhomSendNotification and SendNotificationForResponse read this and
    ''' strDeclineReasonDesc, so both must be set before either method runs for a rejection.
    ''' </summary>
    Private strDeclineReasonCode As String
    Private strDeclineReasonDesc As String
    ''' <summary>
    ''' Shows "Send Notification" only while the mouse is over column 6 of an editable data row; see
    ''' the MouseEnterCell and MouseLeaveCell handlers.
    ''' </summary>
    Friend WithEvents tooltipForApproverData As C1.Win.C1SuperTooltip.C1SuperTooltip

    Private Sub DeclineTrackingDatarecord(strCurrentDocNumber As String, strReasonCode As String)
        ' TempBool stays True for the whole method and is reset only at the very end, after the
        ' grid row removal.
        TempBool = True
        Dim mytransaction As SqlTransaction = Nothing
        ' Becomes True only after Commit, so the row is removed from the awaiting-approval list
        ' only when the decline is stored, even if the later notification step fails.
        Dim blnCommitted As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            mytransaction = cn.BeginTransaction

            ' The approver-status update, the posting flag and the history insert share
            ' mytransaction, so either all three are stored or none.
            UpdateApproverStatus(strCurrentDocNumber, cboApprovers.SelectedValue, ClPOApprovers.PQUserApprovalStatus.Rejected, PL_oCurrentUser.UserName, mytransaction)
            Dim updCmd3 As New SqlCommand("UPDATE tblJournalEntryDocApprovalPending SET bitPosted = 1 WHERE strJENo = @SQDocID", cn, mytransaction)
            updCmd3.Parameters.AddWithValue("@SQDocID", strCurrentDocNumber)
            updCmd3.ExecuteNonQuery()
            'Insert DocApprovalHistory
            Dim InsCmd2 As New SqlCommand(" INSERT INTO tblGLApprovalTracking " & _
                                         "VALUES( @SQstrGLDocID " & _
                                         ",REPLACE(CONVERT(VARCHAR, @SQdteDateofApproval, 101), '/', '') + REPLACE(CONVERT(VARCHAR, @SQdteDateofApproval, 108), ':', '') " & _
                                         ",@SQdecDocTotalIncl " & _
                                         ",@SQstrDocCreatorUsername " & _
                                         ",@SQstrApproverUsername " & _
                                         ",@SQdteDocCreationDate " & _
                                         ",@SQdteDateofApproval " & _
                                         ",@SQstrDeclineReasonCodeText " & _
                                         ",@SQblnShowStatus)", cn, mytransaction)
            ' The INSERT has no column list, so these values must stay in the table's column
            ' order. The second value is a 14-character key: style 101 is mm/dd/yyyy and style 108
            ' is hh:mm:ss, and with the separators stripped they join as MMddyyyyHHmmss.
            InsCmd2.Parameters.AddWithValue("@SQstrGLDocID", strCurrentDocNumber)
            InsCmd2.Parameters.AddWithValue("@SQdecDocTotalIncl", nudCredits.Value)
            InsCmd2.Parameters.AddWithValue("@SQstrDocCreatorUsername", CreatorUser)
            InsCmd2.Parameters.AddWithValue("@SQstrApproverUsername", PL_oCurrentUser.UserName)
            InsCmd2.Parameters.AddWithValue("@SQdteDocCreationDate", dtpDate.Value)
            InsCmd2.Parameters.AddWithValue("@SQdteDateofApproval", Now)
            InsCmd2.Parameters.AddWithValue("@SQstrDeclineReasonCodeText", strReasonCode)
            InsCmd2.Parameters.AddWithValue("@SQblnShowStatus", True)
            InsCmd2.ExecuteNonQuery()
            ' Everything after Commit runs outside the transaction. If the priority lookup or the
            ' sending throws, the Catch's Rollback on the finished transaction fails silently, the
            ' error is shown, and blnCommitted is still True.
            mytransaction.Commit()
            blnCommitted = True

            ' Check if this was the last priority or not
            Dim sqlCommand As New SqlCommand("SELECT priorityLevel FROM tblApprovalsDocLimit WHERE intApproverGroupId = @SQLGroupID AND strUserName = @SQLCurrentUser", cn)
            sqlCommand.Parameters.AddWithValue("@SQLGroupID", cboApprovers.SelectedValue)
            sqlCommand.Parameters.AddWithValue("@SQLCurrentUser", PL_oCurrentUser.UserName)
            ' ExecuteScalar returns Nothing when the user has no limit row for this group, and
            ' with implicit conversion that becomes 0 here.
            Dim intLastPriority As Integer = sqlCommand.ExecuteScalar()

            ' Get ReasonCode Desc
            sqlCommand = New SqlCommand("SELECT strAuthReasonCode FROM tblAuthorizeReasons WHERE strAuthReasonCode = @SQLReasonCode", cn)
            sqlCommand.Parameters.AddWithValue("@SQLReasonCode", strReasonCode)
            ' The two fields are assigned before GetUsersToWhomSendNotification runs because it
            ' copies them into each rejected row.
            strDeclineReasonDesc = sqlCommand.ExecuteScalar()
            strDeclineReasonCode = strReasonCode
            ' Both priority arguments are the same value, so GetUsersToWhomSendNotification skips
            ' its next-approver lookup and strNextUserName stays empty.
            SendNotificationForResponse(GetUsersToWhomSendNotification(strCurrentDocNumber, cboApprovers.SelectedValue, intLastPriority, intLastPriority, ClPOApprovers.PQUserApprovalStatus.Rejected), ClPOApprovers.PQUserApprovalStatus.Rejected.ToString)

        Catch excpError As Exception
            Try
                If mytransaction IsNot Nothing Then
                    mytransaction.Rollback()
                End If
            Catch
            End Try
            ErrorDialog.Show(excpError, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' This runs after the Try block only when the decline committed.
        If blnCommitted Then
            FrmPODocsAwaitingApproval.DocsView.DeleteRow(lastclicked)
        End If
        TempBool = False
    End Sub

    ''' <summary>
    ''' Builds the recipient table: row one for the document's creator, taken from the
    ''' pending-approval table, and, unless intPriority is 1, row two for the approver one priority
    ''' level below. Both reads use Rows(0), so the document must have a row in
    ''' tblJournalEntryDocApprovalPending or the method throws.
    ''' </summary>
    Private Function GetUsersToWhomSendNotification(ByVal strCurrentDocNumber As String, ByVal intGroupId As Integer, ByVal intPriority As Integer, ByVal intLastPriority As Integer, ByVal intDocStatus As Integer) As DataTable
        ' This function returns Notification data for users
        If cn.State <> ConnectionState.Open Then cn.Open()

        ' Get next approver's username
        Dim strNextUserName As String = String.Empty
        ' The next approver is looked up only when this approver is not the last one. It is the
        ' user at intPriority + 1 in the same group; for example, priority 2 of 4 gives priority
        ' 3.
        If intPriority <> intLastPriority Then
            Dim sqlCommand As New SqlCommand("SELECT strUserName FROM tblApprovalsDocLimit WHERE intApproverGroupId = @SQLGroupID AND priorityLevel = @SQLPriority", cn)
            sqlCommand.Parameters.AddWithValue("@SQLGroupID", intGroupId)
            sqlCommand.Parameters.AddWithValue("@SQLPriority", intPriority + 1)
            strNextUserName = sqlCommand.ExecuteScalar()
        End If

        Dim dt As New DataTable
        ' Define columns
        dt.Columns.Add("strEmail", GetType(String))
        dt.Columns.Add("strCellNumber", GetType(String))
        dt.Columns.Add("strPreferredNotification", GetType(String))
        dt.Columns.Add("strDocNumber", GetType(String))
        dt.Columns.Add("dteCreatedDateTime", GetType(DateTime))
        dt.Columns.Add("strCreatedUserName", GetType(String))
        dt.Columns.Add("decDocTotal", GetType(Decimal))
        dt.Columns.Add("strApprovedUserName", GetType(String))
        dt.Columns.Add("dteApprovedDateTime", GetType(DateTime))
        dt.Columns.Add("strNextUserName", GetType(String))
        ' The two reason columns exist only for rejections, which is why every write to them below
        ' is guarded by the same test.
        If intDocStatus = ClPOApprovers.PQUserApprovalStatus.Rejected Then
            dt.Columns.Add("strDeclineReasonCode", GetType(String))
            dt.Columns.Add("strDeclineReasonDesc", GetType(String))
        End If

        ' First get current User
        Dim sqlCommand1 As New SqlCommand("SELECT JEDT.dteDateCreated " & _
                                         ",JEDT.strUserName " & _
                                         ",tblUsers.strEmail " & _
                                         ",tblUsers.strCellNumber FROM tblJournalEntryDocApprovalPending as JEDT LEFT JOIN tblUsers ON JEDT.strUserName = tblUsers.strUserName WHERE JEDT.strJENo = @SQLDocID", cn)
        sqlCommand1.Parameters.AddWithValue("@SQLDocID", strCurrentDocNumber)
        Dim dt1 As New DataTable
        Dim dr As DataRow
        ' The LEFT JOIN keeps the row when the creator has no tblUsers entry; email and cell then
        ' come back as DBNull and are stored as empty strings.
        Using da As New SqlDataAdapter(sqlCommand1)
            da.Fill(dt1)
        End Using

        dr = dt.NewRow
        dr.Item("strEmail") = IIf(IsDBNull(dt1.Rows(0).Item("strEmail")), String.Empty, dt1.Rows(0).Item("strEmail").ToString)
        dr.Item("strCellNumber") = IIf(IsDBNull(dt1.Rows(0).Item("strCellNumber")), String.Empty, dt1.Rows(0).Item("strCellNumber").ToString)
        ' The creator row always gets an empty preference, which SendNotificationForResponse turns
        ' into NONE, so this row matches neither channel there.
        dr.Item("strPreferredNotification") = String.Empty
        dr.Item("strDocNumber") = strCurrentDocNumber
        dr.Item("dteCreatedDateTime") = Convert.ToDateTime(dt1.Rows(0).Item("dteDateCreated").ToString)
        dr.Item("strCreatedUserName") = dt1.Rows(0).Item("strUserName").ToString
        ' Only the creator row gets decDocTotal; the second row leaves it DBNull, and the message
        ' total is read from nudCredits instead.
        dr.Item("decDocTotal") = nudCredits.Value
        dr.Item("strApprovedUserName") = PL_oCurrentUser.UserName
        dr.Item("dteApprovedDateTime") = DateTime.Now
        dr.Item("strNextUserName") = strNextUserName
        If intDocStatus = ClPOApprovers.PQUserApprovalStatus.Rejected Then
            dr.Item("strDeclineReasonCode") = strDeclineReasonCode
            dr.Item("strDeclineReasonDesc") = strDeclineReasonDesc
        End If
        dt.Rows.Add(dr)

        ' If priority 1
        If intPriority = 1 Then
            ' At priority 1 there is no lower-level approver, so the table has only the creator
            ' row.
            Return dt
        End If

        Dim dt2 As New DataTable
        sqlCommand1 = New SqlCommand("SELECT dteDateCreated " & _
                                    ",strUserName " & _
                                    ",ISNULL(( " & _
                                    "SELECT PreferredNotification " & _
                                    "FROM tblApprovalsDocLimit " & _
                                    "WHERE intApproverGroupId = @SQLGroupID " & _
                                    "AND priorityLevel = @SQLPriority" & _
                                    "), '') AS strPreferredNotification " & _
                                    ",( " & _
                                    "SELECT tblUsers.strEmail " & _
                                    "FROM tblApprovalsDocLimit " & _
                                    "JOIN tblUsers ON tblApprovalsDocLimit.strUserName = tblUsers.strUserName " & _
                                    "WHERE intApproverGroupId = @SQLGroupID " & _
                                    "AND priorityLevel = @SQLPriority " & _
                                    ") AS strEmail " & _
                                    ",( " & _
                                    "SELECT tblUsers.strCellNumber " & _
                                    "FROM tblApprovalsDocLimit " & _
                                    "JOIN tblUsers ON tblApprovalsDocLimit.strUserName = tblUsers.strUserName " & _
                                    "WHERE intApproverGroupId = @SQLGroupID " & _
                                    "AND priorityLevel = @SQLPriority " & _
                                    ") AS strCellNumber " & _
                                    "FROM tblJournalEntryDocApprovalPending " & _
                                    "WHERE strJENo = @SQLDocID", cn)
        sqlCommand1.Parameters.AddWithValue("@SQLDocID", strCurrentDocNumber)
        sqlCommand1.Parameters.AddWithValue("@SQLGroupID", intGroupId)
        ' Looks up the approver at intPriority - 1; for example, priority 3 reads level 2. Each
        ' subquery returns NULL when that level is empty, so email and cell fall back to empty
        ' strings below.
        sqlCommand1.Parameters.AddWithValue("@SQLPriority", intPriority - 1)
        Using da As New SqlDataAdapter(sqlCommand1)
            da.Fill(dt2)
        End Using

        dr = dt.NewRow
        dr.Item("strEmail") = IIf(IsDBNull(dt2.Rows(0).Item("strEmail")), String.Empty, dt2.Rows(0).Item("strEmail").ToString)
        dr.Item("strCellNumber") = IIf(IsDBNull(dt2.Rows(0).Item("strCellNumber")), String.Empty, dt2.Rows(0).Item("strCellNumber").ToString)
        ' A stored preference of "none", in any letter case, is changed to EMAIL for this row; any
        ' other value, including empty, is kept as it is.
        dr.Item("strPreferredNotification") = IIf(dt2.Rows(0).Item("strPreferredNotification").ToString.ToLower = "none", "EMAIL", dt2.Rows(0).Item("strPreferredNotification".ToString))
        dr.Item("strDocNumber") = strCurrentDocNumber
        dr.Item("dteCreatedDateTime") = Convert.ToDateTime(dt2.Rows(0).Item("dteDateCreated").ToString)
        dr.Item("strCreatedUserName") = dt2.Rows(0).Item("strUserName").ToString
        dr.Item("strApprovedUserName") = PL_oCurrentUser.UserName
        dr.Item("dteApprovedDateTime") = DateTime.Now
        dr.Item("strNextUserName") = strNextUserName
        If intDocStatus = ClPOApprovers.PQUserApprovalStatus.Rejected Then
            dr.Item("strDeclineReasonCode") = strDeclineReasonCode
            dr.Item("strDeclineReasonDesc") = strDeclineReasonDesc
        End If
        dt.Rows.Add(dr)

        Return dt
    End Function

    ''' <summary>
    ''' Handles the Send button in the approvers grid. It shows which user already acted if the row
    ''' is Approved or Rejected; otherwise it passes a one-row table to SendNotificatioToPOApprover.
    ''' </summary>
    Private Sub flxApprovers_CellButtonClick(sender As Object, e As RowColEventArgs)
        Dim intID As Integer = flxApprovers(e.Row, "intApprovalStatusId")
        Dim strApprovalStatus As String = flxApprovers(e.Row, "strApprovalStatus")
        Dim strNotification As String = flxApprovers(e.Row, "strNotification")
        Dim strApproverName As String = flxApprovers(e.Row, "strApproverName")

        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim sqlCommand As New SqlCommand("SELECT strUserName FROM tblGLApprovalsUserTracking WHERE ID=@SqlID", cn)
        sqlCommand.Parameters.AddWithValue("@SqlID", intID)
        ' The approver name is replaced by the user stored in tblGLApprovalsUserTracking for the
        ' row's ID, so the message shows the tracked user rather than the grid text.
        strApproverName = sqlCommand.ExecuteScalar

        sqlCommand = New SqlCommand("SELECT strUserName FROM tblJournalEntryDocApprovalPending WHERE strJENo=@SqlDocNumber", cn)
        sqlCommand.Parameters.AddWithValue("@SqlDocNumber", strREName)
        Dim strDocCreatorUser As String = sqlCommand.ExecuteScalar
        ' The connection is closed before the status check, so the early Exit Sub leaves it
        ' closed.
        If cn.State <> ConnectionState.Closed Then cn.Close()

        ' Or evaluates both comparisons; either status ends the handler with an information
        ' message, and nothing is sent.
        If strApprovalStatus = ClPOApprovers.PQUserApprovalStatus.Approved.ToString Or _
            strApprovalStatus = ClPOApprovers.PQUserApprovalStatus.Rejected.ToString Then
            MessageBox.Show("This Document has already been " & strApprovalStatus & " by " & strApproverName & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        ' Send Notification to signified User
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim dt As New DataTable
        ' Define columns
        dt.Columns.Add("strUserName", GetType(String))
        dt.Columns.Add("PreferredNotification", GetType(String))
        dt.Columns.Add("strDocStatus", GetType(String))
        dt.Columns.Add("strJECreatedUName", GetType(String))

        sqlCommand = New SqlCommand("SELECT strUserName FROM tblJournalEntryDocApprovalPending WHERE strJENo=@SqlDocNumber", cn)
        sqlCommand.Parameters.AddWithValue("@SqlDocNumber", strREName)
        ' Reads the creator again with a reader; if no row matches, strDocCreatorUser keeps the
        ' value from the ExecuteScalar above.
        Using SqlDR As SqlDataReader = sqlCommand.ExecuteReader
            If SqlDR.HasRows Then
                SqlDR.Read()
                strDocCreatorUser = SqlDR.Item("strUserName")
            End If
        End Using
        ' The values are added in column order: the approver name, the row's notification setting,
        ' its status text and the creator.
        dt.Rows.Add(strApproverName, strNotification, strApprovalStatus, strDocCreatorUser)

        SendNotificatioToPOApprover(dt, True)
        MessageBox.Show("Notification has been sent to " & strApproverName & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub

    Private Sub flxApprovers_MouseEnterCell(sender As Object, e As RowColEventArgs)
        ' Row 0 is skipped. Any other column, or row 0, clears the tooltip, so it shows only over
        ' the button column.
        If e.Col = 6 And e.Row > 0 Then
            If flxApprovers.Rows(e.Row).AllowEditing Then
                tooltipForApproverData.SetToolTip(flxApprovers, "Send Notification")
            End If
        Else
            tooltipForApproverData.SetToolTip(flxApprovers, String.Empty)
        End If
    End Sub

    Private Sub flxApprovers_MouseLeaveCell(sender As Object, e As RowColEventArgs)
        ' Clears the tooltip only for editable rows in column 6, matching the case in which
        ' MouseEnterCell set it.
        If e.Col = 6 And e.Row > 0 Then
            If flxApprovers.Rows(e.Row).AllowEditing Then
                tooltipForApproverData.SetToolTip(flxApprovers, String.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends one response per row of dt using a single template pair fetched with 3 and
    ''' Response_Message. Each row may get an SMS, an email, both or neither, depending on its
    ''' strPreferredNotification.
    ''' </summary>
    Private Sub SendNotificationForResponse(ByVal dt As DataTable, ByVal strDocStatus As String)
        Dim Approver As New ClPOApprovers
        Dim dtMsg As DataTable = Approver.GetNotificationMessages(3, ClPOApprovers.ApproverNotificationType.Response_Message)
        ' The templates are used only when exactly one message row comes back; zero or several
        ' rows leave both empty, and then nothing is sent on either channel.
        Dim strMsgSMS As String = If(Not IsNothing(dtMsg) AndAlso dtMsg.Rows.Count = 1, dtMsg.Rows(0).Item("NotificationSMS").ToString(), String.Empty)
        Dim strMsgEmail As String = If(Not IsNothing(dtMsg) AndAlso dtMsg.Rows.Count = 1, dtMsg.Rows(0).Item("NotificationEMAIL").ToString(), String.Empty)

        For index As Integer = 0 To dt.Rows.Count - 1
            ' Blank values and any letter case of "none" become "NONE". The channel tests below
            ' are case-sensitive Contains checks, so NONE matches neither, and a value such as
            ' "SMS,EMAIL" matches both.
            If String.IsNullOrWhiteSpace(dt.Rows(index).Item("strPreferredNotification").ToString) Then
                dt.Rows(index).Item("strPreferredNotification") = "NONE"
            ElseIf dt.Rows(index).Item("strPreferredNotification").ToString.ToLower = "none" Then
                dt.Rows(index).Item("strPreferredNotification") = "NONE"
            End If

            If dt.Rows(index).Item("strPreferredNotification").ToString.Contains("SMS") Then
                Dim strWorkNumberCell As String = ""
                Try
                    strWorkNumberCell = Trim(dt.Rows(index).Item("strCellNumber").ToString)
                    ' Trim returns a string for any input, so this check and the Catch only guard
                    ' against unexpected values.
                    If strWorkNumberCell Is Nothing Then
                        strWorkNumberCell = ""
                    End If
                Catch
                    strWorkNumberCell = ""
                End Try
                ' An SMS is queued only when the row has a cell number and the SMS template is not
                ' blank.
                If strWorkNumberCell.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(strMsgSMS) Then
                    Dim strMsg As String = strMsgSMS
                    ' *NN* takes the form's strREName when it is set and falls back to the row's
                    ' document number only when it is blank.
                    If Not String.IsNullOrWhiteSpace(strREName) Then
                        strMsg = Replace(strMsg, "*NN*", strREName)
                    Else
                        strMsg = Replace(strMsg, "*NN*", dt.Rows(index).Item("strDocNumber"))
                    End If
                    ' *DD* is the creation date in short-date form; *UU* is the row's acting user,
                    ' which is the current user for every row built by
                    ' GetUsersToWhomSendNotification.
                    strMsg = Replace(strMsg, "*DD*", FormatDateTime(Convert.ToDateTime(dt.Rows(index).Item("dteCreatedDateTime")), DateFormat.ShortDate))
                    strMsg = Replace(strMsg, "*UU*", dt.Rows(index).Item("strApprovedUserName"))
                    ' The total comes from nudCredits.Text with two decimals. The home currency
                    ' symbol is added only when nudExchange is hidden; for example, 1234.5 gives
                    ' "Total: " plus the symbol plus 1,234.50 under US regional settings.
                    If nudExchange.Visible Then
                        strMsg = Replace(strMsg, "*TT*", "Total: " & FormatNumber(CDec(nudCredits.Text), 2))
                    Else
                        strMsg = Replace(strMsg, "*TT*", "Total: " & PL_HomeCurrencySymbol & FormatNumber(CDec(nudCredits.Text), 2))
                    End If
                    strMsg = Replace(strMsg, "*AA*", strDocStatus)
                    ' For rejections the reason code and description from the form fields are
                    ' added after the filled template, not through a placeholder.
                    If strDocStatus = ClPOApprovers.PQUserApprovalStatus.Rejected.ToString Then
                        strMsg = strMsg & " Reason Code is: " & strDeclineReasonCode
                        strMsg = strMsg & " and Reason is: " & strDeclineReasonDesc & "."
                    End If
                    SendSMSNotificationForPOApproval(strWorkNumberCell, strMsg)
                End If
            End If
            If dt.Rows(index).Item("strPreferredNotification").ToString.Contains("EMAIL") Then
                Dim strWorkEmail As String = ""
                Try
                    strWorkEmail = Trim(dt.Rows(index).Item("strEmail").ToString)
                    If strWorkEmail Is Nothing Then
                        strWorkEmail = ""
                    End If
                Catch
                    strWorkEmail = ""
                End Try
                If strWorkEmail.Length > 0 Then
                    If String.IsNullOrWhiteSpace(strMsgEmail) Then
                        ' A blank email template skips only this row's email; the SMS for the row
                        ' has already been handled above, and the loop goes on to the next row.
                        Continue For
                    End If
                    Dim objemail As New clEmail
                    Dim strMsg As String = strMsgEmail
                    If Not String.IsNullOrWhiteSpace(strREName) Then
                        strMsg = Replace(strMsg, "*NN*", strREName)
                    Else
                        strMsg = Replace(strMsg, "*NN*", dt.Rows(index).Item("strDocNumber"))
                    End If
                    strMsg = Replace(strMsg, "*DD*", FormatDateTime(Convert.ToDateTime(dt.Rows(index).Item("dteCreatedDateTime")), DateFormat.ShortDate))
                    strMsg = Replace(strMsg, "*UU*", dt.Rows(index).Item("strApprovedUserName"))
                    If nudExchange.Visible Then
                        strMsg = Replace(strMsg, "*TT*", "Total: " & FormatNumber(CDec(nudCredits.Text), 2))
                    Else
                        strMsg = Replace(strMsg, "*TT*", "Total: " & PL_HomeCurrencySymbol & FormatNumber(CDec(nudCredits.Text), 2))
                    End If
                    strMsg = Replace(strMsg, "*AA*", strDocStatus)
                    If strDocStatus = ClPOApprovers.PQUserApprovalStatus.Rejected.ToString Then
                        strMsg = strMsg & " Reason Code is: " & strDeclineReasonCode
                        strMsg = strMsg & " and Reason is: " & strDeclineReasonDesc & "."
                    End If
                    ' The email is built the same way as the SMS, with the same placeholders and
                    ' the same reason suffix, and is sent with a fixed subject.
                    objemail.SendMail(strWorkEmail, "Journal Entry Approval", strMsg, "", Nothing, True, False)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Queues the SMS as a row in tblSMSMessages: dteSent is null, bitProcessed and bitReply are
    ''' False, and the entry time comes from the server's GetDate(). It then asks the gateway to
    ''' send and receive.
    ''' </summary>
    Private Sub SendSMSNotificationForPOApproval(ByVal strCellNo As String, ByVal strMessage As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim mycommand As New SqlCommand("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,dteSent,strServerID,bitProcessed,bitReply) VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)", cn)
            mycommand.Parameters.AddWithValue("@strCellNumber", strCellNo)
            mycommand.Parameters.AddWithValue("@strMessage", strMessage)
            mycommand.Parameters.AddWithValue("@strSentBy", "System")
            mycommand.Parameters.AddWithValue("@dteSent", DBNull.Value)
            mycommand.Parameters.AddWithValue("@strServerID", "")
            mycommand.Parameters.AddWithValue("@bitProcessed", False)
            mycommand.Parameters.AddWithValue("@bitReply", False)
            mycommand.ExecuteNonQuery()
        Catch Excp As Exception
            ErrorDialog.Show(Excp, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' This runs even if the insert failed. Each stage shows its own error, so one failure does
        ' not stop the other.
        Try
            Dim sms As New clSMSGateway
            sms.uSendAndReceive()
        Catch Excp As Exception
            ErrorDialog.Show(Excp, Me)
        End Try
    End Sub

End Class
End Namespace
