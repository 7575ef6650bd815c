' Handles the approval workflow for purchase documents on the purchases form: it shows a
' document's approvers in a grid, records the approver group and one approval row per user, and
' notifies approvers. InsertOrUpdateApprovers writes a header row in tblOrdersDocP_POApprovals and
' tracking rows in tblPQApprovalsUserTracking for the group chosen in cboApprovers, all inside one
' transaction. If asked, it then notifies either every member at once or, through
' SendConsecutiveNotificationToApprover, only the next pending approver. SetApproversGridData
' reads those same tables back into flxApprovers. All three methods use the connection cn;
' InsertOrUpdateApprovers always closes it when done, while SendConsecutiveNotificationToApprover
' closes it only if it opened it.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports PalComLibTxInterface

Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "Sub Routines/Functions"

    'Function to generate Approver's grid data
    Private Sub SetApproversGridData(ByVal strDocNumber As String)
        'Setting data in grid
        Dim sqlControlCommand As New SqlClient.SqlCommand
        ' Fills flxApprovers with one row per approver of a requisition, showing group, user,
        ' status, last update and preferred notification. Exceptions are caught at the end and not
        ' reported, so a failure part way through leaves the grid holding the rows added so far.
        Dim sqlDataCommand As New SqlClient.SqlCommand
        Try
            ' Approval rows are keyed by the requisition number, so any other document number (one
            ' not starting with "RQ") is first replaced by the strReference stored on its
            ' tblorderdocp row; an "RQ..." number is used as it stands.
            If Not strDocNumber.StartsWith("RQ") Then

                'we need to get the PO number based on RQ number
                sqlControlCommand.CommandText = "Select strReference from tblorderdocp(NOLOCK) where strOrdPDocID=@SqlGroupId"
                sqlControlCommand.Connection = cn
                sqlControlCommand.Parameters.AddWithValue("@SqlGroupId", strDocNumber)
                strDocNumber = sqlControlCommand.ExecuteScalar()

            End If

            Dim objApprovers As ClPOApprovers = New ClPOApprovers()
            Dim dtUsersData As New DataTable()
            ' Joins the approval header, the per-user tracking rows and the user names for the
            ' document; the correlated subquery pulls each user's PreferredNotification for that
            ' group from tblApprovalsDocLimit, giving NULL when the user has no row there.
            sqlDataCommand.CommandText = "SELECT tblPQApprovalsUserTracking.ID " &
                                         ",tblPQApprovalsGroup.strGroupName " &
                                         ",tblUsers.strName AS strUserName " &
                                         ",tblPQApprovalsUserTracking.intApprovalStatus " &
                                         ",tblPQApprovalsUserTracking.rowUpdated " &
                                         ",( " &
                                         " SELECT tblApprovalsDocLimit.PreferredNotification " &
                                         " FROM tblApprovalsDocLimit(NOLOCK) " &
                                         " WHERE intApproverGroupId = tblPQApprovalsGroup.ID " &
                                         " AND tblApprovalsDocLimit.strUserName = tblPQApprovalsUserTracking.strUserName" &
                                         " ) AS 'Notification' " &
                                         " FROM tblOrdersDocP_POApprovals(NOLOCK) " &
                                         " INNER JOIN tblPQApprovalsGroup(NOLOCK) " &
                                         " ON tblPQApprovalsGroup.ID = tblOrdersDocP_POApprovals.intGroupId " &
                                         " INNER JOIN tblPQApprovalsUserTracking(NOLOCK) " &
                                         " ON tblOrdersDocP_POApprovals.strOrdPDocID = tblPQApprovalsUserTracking.strOrdPDocID" &
                                         " INNER JOIN tblUsers(NOLOCK) on tblPQApprovalsUserTracking.strUserName = tblUsers.strUserName" &
                                         " WHERE tblOrdersDocP_POApprovals.strOrdPDocID = @SqlDocNumber"
            sqlDataCommand.Connection = cn
            sqlDataCommand.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
            Using adpUsersData As New SqlDataAdapter(sqlDataCommand)
                adpUsersData.Fill(dtUsersData)
            End Using
            'Counter incase any group is having no notifications
            Dim countgroupnonotf As Integer = 0
            ' Setting Rows.Count to 1 clears the previous document's approvers but keeps the fixed
            ' header row, so data rows start at index 1.
            flxApprovers.Rows.Count = 1
            For counter As Integer = 0 To dtUsersData.Rows.Count - 1
                flxApprovers.Rows.Add()
                ' Rows.Add appends at the end, so each cell write targets index Rows.Count - 1,
                ' the row just added.
                flxApprovers(flxApprovers.Rows.Count - 1, "intApprovalStatusId") = dtUsersData.Rows(counter)("ID")
                flxApprovers(flxApprovers.Rows.Count - 1, "strGroupName") = dtUsersData.Rows(counter)("strGroupName")
                flxApprovers(flxApprovers.Rows.Count - 1, "strApproverName") = dtUsersData.Rows(counter)("strUserName")
                ' The stored integer is cast to PQUserApprovalStatus so the grid shows the member
                ' name; a value with no matching member would show as the number itself.
                Dim enumStatus As ClPOApprovers.PQUserApprovalStatus = CType(Convert.ToInt32(dtUsersData.Rows(counter)("intApprovalStatus")), ClPOApprovers.PQUserApprovalStatus)
                flxApprovers(flxApprovers.Rows.Count - 1, "strApprovalStatus") = enumStatus.ToString
                flxApprovers(flxApprovers.Rows.Count - 1, "dtRowUpdated") = dtUsersData.Rows(counter)("rowUpdated")
                flxApprovers(flxApprovers.Rows.Count - 1, "strNotification") = dtUsersData.Rows(counter)("Notification")


                ' A user whose preferred notification is "None" gets a read-only row.
                If dtUsersData.Rows(counter)("Notification").ToString() = "None" Then
                    flxApprovers.Rows(flxApprovers.Rows.Count - 1).AllowEditing = False
                End If

                'Icons on the approver grid
                If dtUsersData.Rows(counter)("Notification").ToString() <> "None" Then
                    flxApprovers(flxApprovers.Rows.Count - 1, "strSendNotification") = "Notify"
                Else
                    flxApprovers.Rows(flxApprovers.Rows.Count - 1).AllowEditing = False
                    countgroupnonotf += 1
                End If
            Next
            'If all the users in the grid do not have "Preferred Notification" then hide the "Notify" column
            If (flxApprovers.Rows.Count - 1) = countgroupnonotf Then
                flxApprovers.Cols(7).Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    'Function to Get Approvers and Send Approvers Notification if required
    Private Sub InsertOrUpdateApprovers(ByVal strDocNumber As String, ByVal numStatus As Integer, Optional ByVal isRequireToSendNotification As Boolean = False, Optional ByVal isAdjust As Boolean = False)
        'Local Variables
        Dim sqlApprovalCommand1 As SqlClient.SqlCommand
        ' Records the approver group chosen in cboApprovers for a document and one tracking row
        ' per group member, then optionally notifies them. With isAdjust False it inserts a new
        ' header row. With isAdjust True it moves an existing header to the new group and replaces
        ' the old group's tracking rows, and it does nothing when the group is unchanged.
        ' numStatus is the initial status written for every member except the current user, who is
        ' recorded as Approved.
        Dim sqlApprovalCommand2 As SqlClient.SqlCommand
        Dim sqlApprovalCommand3 As SqlClient.SqlCommand
        Dim sqlSelectCreatedUserName As SqlClient.SqlCommand


        'Open Connection
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If

        'Get selected group ID
        Dim selectedGroupId As Integer = CType(cboApprovers.SelectedValue, Integer)

        'Start Transaction for database updates
        Dim sqlTrans As SqlClient.SqlTransaction = cn.BeginTransaction("SampleTransaction")

        Try
            If Not isAdjust Then
                'Adding default(zero) approval for all users to the grid
                Dim dtUserTracking As New DataTable
                ' The header row starts with document status 0 and names the chosen group.
                sqlApprovalCommand1 = New SqlClient.SqlCommand("INSERT INTO tblOrdersDocP_POApprovals (strOrdPDocID,numPOApprovalStatus,intGroupId) VALUES (@SqlDocNumber,0,@SqlGroupId)", cn, sqlTrans)
                sqlApprovalCommand1.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                sqlApprovalCommand1.Parameters.AddWithValue("@SqlGroupId", selectedGroupId)
                sqlApprovalCommand1.ExecuteNonQuery()

                ' Loads every member of the group from tblApprovalsDocLimit, including user name
                ' and PreferredNotification; the same rows are later passed on for notification.
                sqlApprovalCommand2 = New SqlClient.SqlCommand("SELECT * from tblApprovalsDocLimit WHERE intApproverGroupId = @SqlGRoupId", cn, sqlTrans)
                sqlApprovalCommand2.Parameters.AddWithValue("@SqlGRoupId", selectedGroupId)
                Using adpUsers As New SqlClient.SqlDataAdapter(sqlApprovalCommand2)
                    adpUsers.Fill(dtUserTracking)
                End Using

                'Check If Current user is one of the approvers with the selected Group
                If dtUserTracking.Rows.Count <> 0 Then
                    Dim approverList As New List(Of String)
                    For i As Integer = 0 To dtUserTracking.Rows.Count - 1
                        approverList.Add(dtUserTracking.Rows(i)("strUserName"))
                    Next
                    'Check current Login User Present in Approver List
                    If approverList.Any(Function(x) x = PL_oCurrentUser.UserName) AndAlso
                    dtUserTracking.Rows.Count > 1 Then
                        'Current User is belongs to Selected Approver List
                        'Show Popup
                        MessageBox.Show(("This Document has Automatically been approved by " + PL_oCurrentUser.UserName) + ". The other Users of this Group still need to Approve this Document.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    ' strDocStatus stores each member's status text in the same rows that are
                    ' later handed to the notification methods.
                    dtUserTracking.Columns.Add("strDocStatus", GetType(String))
                    For counter As Integer = 0 To dtUserTracking.Rows.Count - 1
                        ' Writes one tracking row per member. For example, members A, B and the
                        ' current user C with numStatus 0 give A and B status 0 and C Approved,
                        ' all stamped with Date.Now.
                        sqlApprovalCommand3 = New SqlClient.SqlCommand("INSERT INTO tblPQApprovalsUserTracking (strOrdPDocID,intGroupId,strUserName,intApprovalStatus,rowUpdated) VALUES (@SqlDocNumber,@SqlGroupId,@SqlUserName,@SqlStatus,@SqlDate)", cn, sqlTrans)
                        sqlApprovalCommand3.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                        sqlApprovalCommand3.Parameters.AddWithValue("@SqlGroupId", selectedGroupId)
                        sqlApprovalCommand3.Parameters.AddWithValue("@SqlUserName", dtUserTracking.Rows(counter)("strUserName"))
                        ' IIf evaluates both branches and returns Object, so the parameter holds
                        ' either the Approved enum value or the integer numStatus.
                        sqlApprovalCommand3.Parameters.AddWithValue("@SqlStatus", IIf((dtUserTracking.Rows(counter)("strUserName") = PL_oCurrentUser.UserName), ClPOApprovers.PQUserApprovalStatus.Approved, numStatus))
                        sqlApprovalCommand3.Parameters.AddWithValue("@SqlDate", Date.Now)

                        sqlApprovalCommand3.ExecuteNonQuery()
                        'converting Int32 to Enum value
                        Dim enumStatus As ClPOApprovers.PQUserApprovalStatus = CType(Convert.ToInt32(numStatus), ClPOApprovers.PQUserApprovalStatus)
                        ' Copies the inserted status into strDocStatus: Approved for the current
                        ' user, otherwise numStatus turned into its enum name.
                        dtUserTracking.Rows(counter)("strDocStatus") = IIf((dtUserTracking.Rows(counter)("strUserName") = PL_oCurrentUser.UserName), ClPOApprovers.PQUserApprovalStatus.Approved, enumStatus.ToString)
                    Next
                End If
                'Commit Transaction
                sqlTrans.Commit()

                'Send Notification as first Approver recived Document
                'or as per Setting (As soon as it is received)
                If isRequireToSendNotification Then
                    ' The group's notification order decides below between notifying all members
                    ' and notifying only the next pending one.
                    sqlSelectCreatedUserName = New SqlClient.SqlCommand("SELECT intNotificationOrder " &
                                                                 "FROM tblPQApprovalsGroup " &
                                                                 "WHERE ID=@SqlGroupId",
                                                                 cn)
                    sqlSelectCreatedUserName.Parameters.AddWithValue("@SqlGroupId", selectedGroupId)
                    Dim intNotificationOrder As Integer = CType(sqlSelectCreatedUserName.ExecuteScalar(), Integer)

                    ' Creator and supplier columns are appended so each recipient row carries the
                    ' requisition's creator and vendor details.
                    dtUserTracking.Columns.Add("strRequisitionCreatedUName", GetType(String))
                    dtUserTracking.Columns.Add("strSupplierNumber", GetType(String))
                    dtUserTracking.Columns.Add("strSupplierName", GetType(String))
                    ' Looks up the document's creator and supplier; tblVendors is inner-joined, so
                    ' a document whose vendor is not in tblVendors returns no row.
                    sqlSelectCreatedUserName = New SqlClient.SqlCommand("SELECT strUserName,tblOrderDocP.strVendName AS 'strSupplierNumber',tblVendors.strVendDesc AS 'strSupplierName' " &
                                              "FROM tblOrderDocP " &
                                              "JOIN tblVendors ON tblOrderDocP.strVendName = tblVendors.strVendName " &
                                              "WHERE strOrdPDocID=@SqlDocNumber",
                                                cn)
                    sqlSelectCreatedUserName.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                    Dim strCreatedUserName As String = String.Empty
                    Dim supplierNumber As String = String.Empty
                    Dim supplierName As String = String.Empty
                    Dim dtCreatedUserName As New DataTable()
                    Using adpCreatedUserName As New SqlClient.SqlDataAdapter(sqlSelectCreatedUserName)
                        adpCreatedUserName.Fill(dtCreatedUserName)
                    End Using
                    ' Values are taken only when exactly one row comes back; otherwise all three
                    ' stay empty and every recipient row gets empty creator and supplier fields.
                    If Not IsNothing(dtCreatedUserName) AndAlso dtCreatedUserName.Rows.Count = 1 Then
                        strCreatedUserName = dtCreatedUserName.Rows(0)("strUserName").ToString()
                        supplierNumber = dtCreatedUserName.Rows(0)("strSupplierNumber").ToString()
                        supplierName = dtCreatedUserName.Rows(0)("strSupplierName").ToString()
                    End If
                    ' The same creator and supplier values are copied onto every member row.
                    For intCnt As Integer = 0 To dtUserTracking.Rows.Count - 1
                        dtUserTracking.Rows(intCnt)("strRequisitionCreatedUName") = strCreatedUserName
                        dtUserTracking.Rows(intCnt)("strSupplierNumber") = supplierNumber
                        dtUserTracking.Rows(intCnt)("strSupplierName") = supplierName
                    Next
                    ' Order 1 notifies every member in dtUserTracking at once. Any other order
                    ' hands off to SendConsecutiveNotificationToApprover, which picks only the
                    ' next pending approver from the tracking rows just committed.
                    If (intNotificationOrder) = 1 Then
                        SendNotificatioToPOApprover(dtUserTracking, True)
                    Else
                        'Consecutive Notification Settings
                        SendConsecutiveNotificationToApprover(strDocNumber, selectedGroupId)
                    End If
                End If
            Else
                'Check if Transection record exisit or not
                'delete if exist and insert new record
                Dim sqlApprovalCommand4 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM tblOrdersDocP_POApprovals WHERE strOrdPDocID=@SqlDocNumber",
                                                                                cn, sqlTrans)
                ' Adjust path: reads the document's existing header to learn its current group.
                sqlApprovalCommand4.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                Dim dtTransactionData As DataTable
                Using adp As New SqlDataAdapter(sqlApprovalCommand4)
                    Using dt As New DataTable()
                        adp.Fill(dt)
                        dtTransactionData = dt
                        ' With zero or several header rows, Exit Try skips all writes and goes
                        ' straight to Finally, which closes the connection.
                        If Not dtTransactionData.Rows.Count = 1 Then Exit Try
                    End Using
                End Using
                ' If the chosen group matches the stored one, nothing changes: the transaction is
                ' disposed without writes, and no notification is sent even when
                ' isRequireToSendNotification is True.
                If CInt(dtTransactionData.Rows(0)("intGroupId")) = selectedGroupId Then
                    sqlTrans.Dispose()
                Else
                    ' Points the header at the new group first; the old group ID is still held in
                    ' dtTransactionData for the delete below.
                    Dim sqlApprovalCommand5 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblOrdersDocP_POApprovals set intGroupId=@SqlGroupId where strOrdPDocID=@SqlDocNumber", cn, sqlTrans)
                    sqlApprovalCommand5.Parameters.AddWithValue("@SqlGroupId", selectedGroupId)
                    sqlApprovalCommand5.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                    sqlApprovalCommand5.ExecuteNonQuery()

                    'Delet if exist
                    Dim sqlApprovalCommand6 As SqlClient.SqlCommand = New SqlClient.SqlCommand("DELETE FROM tblPQApprovalsUserTracking where strOrdPDocID=@SqlDocNumber AND intGroupId=@SqlGroupId", cn, sqlTrans)
                    ' Deletes only the old group's tracking rows. For example, moving from group 4
                    ' to group 7 removes the group-4 rows before the group-7 rows are inserted.
                    sqlApprovalCommand6.Parameters.AddWithValue("@SqlGroupId", CInt(dtTransactionData.Rows(0)("intGroupId")))
                    sqlApprovalCommand6.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                    sqlApprovalCommand6.ExecuteNonQuery()

                    ' From here the new group's members are loaded and inserted as in the first
                    ' branch, except there is no empty-group check; with no members the loops
                    ' simply run zero times.
                    Dim dtUserTracking As New DataTable
                    Dim sqlApprovalCommand7 = New SqlClient.SqlCommand("SELECT * from tblApprovalsDocLimit WHERE intApproverGroupId = @SqlGRoupId", cn, sqlTrans)
                    sqlApprovalCommand7.Parameters.AddWithValue("@SqlGRoupId", selectedGroupId)
                    Using adpUsers As New SqlClient.SqlDataAdapter(sqlApprovalCommand7)
                        adpUsers.Fill(dtUserTracking)
                    End Using

                    'Check If Current user is one of the approvers with the selected Group
                    Dim approverList As New List(Of String)
                    For i As Integer = 0 To dtUserTracking.Rows.Count - 1
                        approverList.Add(dtUserTracking.Rows(i)("strUserName"))
                    Next
                    'Check current Login User Present in Approver List
                    If approverList.Any(Function(x) x = PL_oCurrentUser.UserName) AndAlso
                    dtUserTracking.Rows.Count > 1 Then
                        'Current User is belongs to Selected Approver List
                        'Show Popup
                        MessageBox.Show(("This Document has Automatically been approved by " + PL_oCurrentUser.UserName) + ". The other Users of this Group still need to Approve this Document.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    dtUserTracking.Columns.Add("strDocStatus", GetType(String))
                    For counter As Integer = 0 To dtUserTracking.Rows.Count - 1
                        Dim sqlApprovalCommand8 = New SqlClient.SqlCommand("INSERT INTO tblPQApprovalsUserTracking (strOrdPDocID,intGroupId,strUserName,intApprovalStatus,rowUpdated) VALUES (@SqlDocNumber,@SqlGroupId,@SqlUserName,@SqlStatus,@SqlDate)", cn, sqlTrans)
                        sqlApprovalCommand8.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                        sqlApprovalCommand8.Parameters.AddWithValue("@SqlGroupId", selectedGroupId)
                        sqlApprovalCommand8.Parameters.AddWithValue("@SqlUserName", dtUserTracking.Rows(counter)("strUserName"))
                        sqlApprovalCommand8.Parameters.AddWithValue("@SqlStatus", IIf((dtUserTracking.Rows(counter)("strUserName") = PL_oCurrentUser.UserName), ClPOApprovers.PQUserApprovalStatus.Approved, numStatus))
                        sqlApprovalCommand8.Parameters.AddWithValue("@SqlDate", Date.Now)
                        sqlApprovalCommand8.ExecuteNonQuery()

                        Dim enumStatus As ClPOApprovers.PQUserApprovalStatus = CType(Convert.ToInt32(numStatus), ClPOApprovers.PQUserApprovalStatus)
                        dtUserTracking.Rows(counter)("strDocStatus") = IIf((dtUserTracking.Rows(counter)("strUserName") = PL_oCurrentUser.UserName), ClPOApprovers.PQUserApprovalStatus.Approved, enumStatus.ToString)
                    Next

                    ' As in the first branch, everything after this Commit runs outside the
                    ' transaction.
                    sqlTrans.Commit()

                    ' Same notification steps as the first branch, now for the new group's
                    ' members.
                    If isRequireToSendNotification Then
                        'Send Notification as first Approver recived Document
                        'or as per Setting (As soon as it is received)
                        'Define the order of notifications
                        Dim sqlIntNotification As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intNotificationOrder FROM tblPQApprovalsGroup WHERE ID=@SqlGroupId", cn)
                        sqlIntNotification.Parameters.AddWithValue("@SqlGroupId", selectedGroupId)
                        Dim intNotificationOrder As Integer = CType(sqlIntNotification.ExecuteScalar(), Integer)

                        dtUserTracking.Columns.Add("strRequisitionCreatedUName", GetType(String))
                        dtUserTracking.Columns.Add("strSupplierNumber", GetType(String))
                        dtUserTracking.Columns.Add("strSupplierName", GetType(String))
                        sqlSelectCreatedUserName = New SqlClient.SqlCommand("SELECT strUserName,tblOrderDocP.strVendName AS 'strSupplierNumber',tblVendors.strVendDesc AS 'strSupplierName' " &
                                                  "FROM tblOrderDocP " &
                                                  "JOIN tblVendors ON tblOrderDocP.strVendName = tblVendors.strVendName " &
                                                  "WHERE strOrdPDocID=@SqlDocNumber",
                                                    cn)
                        sqlSelectCreatedUserName.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                        Dim strCreatedUserName As String = String.Empty
                        Dim supplierNumber As String = String.Empty
                        Dim supplierName As String = String.Empty
                        Dim dtCreatedUserName As New DataTable
                        Using adpCreatedUserName As New SqlClient.SqlDataAdapter(sqlSelectCreatedUserName)
                            adpCreatedUserName.Fill(dtCreatedUserName)
                        End Using
                        If Not IsNothing(dtCreatedUserName) AndAlso dtCreatedUserName.Rows.Count = 1 Then
                            strCreatedUserName = dtCreatedUserName.Rows(0)("strUserName").ToString()
                            supplierNumber = dtCreatedUserName.Rows(0)("strSupplierNumber").ToString()
                            supplierName = dtCreatedUserName.Rows(0)("strSupplierName").ToString()
                        End If
                        'Setting Requsition created UserName in DataTable 
                        For intCnt As Integer = 0 To dtUserTracking.Rows.Count - 1
                            dtUserTracking.Rows(intCnt)("strRequisitionCreatedUName") = strCreatedUserName
                            dtUserTracking.Rows(intCnt)("strSupplierNumber") = supplierNumber
                            dtUserTracking.Rows(intCnt)("strSupplierName") = supplierName
                        Next
                        If (intNotificationOrder) = 1 Then
                            SendNotificatioToPOApprover(dtUserTracking, True)
                        Else
                            'Consecutive Notification Settings
                            SendConsecutiveNotificationToApprover(strDocNumber, selectedGroupId)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Rollback is wrapped because it can throw too, for example when the error came from
            ' the notification steps after Commit; that second error is dropped so the original
            ' exception reaches the caller.
            Try
                'roll back and don't save any changes
                sqlTrans.Rollback()
            Catch rollBackEx As Exception
            End Try

            Throw ex
        Finally
            'close the connection again
            If cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Notifies one next approver of a consecutive group: a member at the lowest priority level
    ''' still pending on the document. It opens cn only if it is closed and closes it only in that
    ''' case, so when InsertOrUpdateApprovers calls it with cn open, the connection stays open for
    ''' that caller's Finally.
    ''' </summary>
    Private Sub SendConsecutiveNotificationToApprover(ByVal strDocNumber As String, ByVal intGroupId As Integer)
        Dim strOrpnedConnectionClosing As Boolean = False
        If (cn.State <> ConnectionState.Open) Then
            cn.Open()
            strOrpnedConnectionClosing = True
        End If

        'Sending consecutive notification to Approver 
        Dim dtApprover As New DataTable
        ' The first three columns are filled by position in Rows.Add below;
        ' strRequisitionCreatedUName stays empty there and is set later.
        dtApprover.Columns.Add("strUserName", GetType(String))
        dtApprover.Columns.Add("PreferredNotification", GetType(String))
        dtApprover.Columns.Add("strDocStatus", GetType(String))
        dtApprover.Columns.Add("strRequisitionCreatedUName", GetType(String))
        ' The subquery finds the lowest priorityLevel among this group's members whose tracking
        ' row for the document is still 0, limited to orders not cleared and of document type 2.
        ' The outer query then takes members of that level and group with intApproverType 0 who
        ' are still pending. For example, level 1 approved and levels 2 and 3 pending gives level
        ' 2. When nothing is pending, MIN is NULL and no row matches.
        Dim sqlApprover As New SqlClient.SqlCommand("SELECT strUserName,PreferredNotification,intApproverGroupId " &
            "FROM tblApprovalsDocLimit(NOLOCK) " &
            "WHERE priorityLevel =( " &
                                    "SELECT MIN(tblApprovalsDocLimit.priorityLevel) " &
                                    "FROM tblApprovalsDocLimit(NOLOCK) " &
                                    "INNER JOIN tblPQApprovalsUserTracking(NOLOCK) ON tblApprovalsDocLimit.intApproverGroupId = tblPQApprovalsUserTracking.intGroupId AND tblApprovalsDocLimit.strUserName = tblPQApprovalsUserTracking.strUserName " &
                                    "INNER JOIN tblOrderDocP(NOLOCK) on tblPQApprovalsUserTracking.strOrdPDocID = tblOrderDocP.strOrdPDocID " &
                                            "WHERE tblPQApprovalsUserTracking.strOrdPDocID=@SqlDocNumber AND tblApprovalsDocLimit.intApproverGroupId=@SqlGroupId AND tblPQApprovalsUserTracking.intApprovalStatus=0 AND tblOrderDocP.bitCleared = 0 " &
                                            "AND tblOrderDocP.intDocType = 2) " &
                                            "AND intApproverGroupId=@SqlGroupId AND intApproverType = 0 " &
                                            "AND EXISTS (SELECT 1 FROM tblPQApprovalsUserTracking AS t WITH (NOLOCK) WHERE t.strOrdPDocID=@SqlDocNumber AND t.intGroupId=@SqlGroupId AND t.strUserName=tblApprovalsDocLimit.strUserName AND t.intApprovalStatus=0)", cn)

        sqlApprover.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
        sqlApprover.Parameters.AddWithValue("@SqlGroupId", intGroupId)

        Using drApprover As SqlClient.SqlDataReader = sqlApprover.ExecuteReader()
            If drApprover.HasRows Then
                ' Only the first returned row is read, so when several members share the lowest
                ' level just one of them is added, with status Pending.
                drApprover.Read()
                dtApprover.Rows.Add(drApprover("strUserName"), drApprover("PreferredNotification"), ClPOApprovers.PQUserApprovalStatus.Pending.ToString)
            End If
            ' The reader is closed before the next command runs, because cn can hold only one open
            ' reader at a time unless multiple active result sets are enabled.
            drApprover.Close()
        End Using

        ' Supplier columns are added after the approver row already exists, so they start empty on
        ' that row.
        dtApprover.Columns.Add("strSupplierNumber", GetType(String))
        dtApprover.Columns.Add("strSupplierName", GetType(String))
        Dim sqlCreatedUserName As New SqlClient.SqlCommand("SELECT strUserName,tblOrderDocP.strVendName AS 'strSupplierNumber',tblVendors.strVendDesc AS 'strSupplierName' " &
                                "FROM tblOrderDocP(NOLOCK) " &
                                "JOIN tblVendors(NOLOCK) ON tblOrderDocP.strVendName = tblVendors.strVendName " &
                                "WHERE strOrdPDocID=@SqlDocNumber",
                                  cn)
        sqlCreatedUserName.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
        Dim strCreatedUserName As String = String.Empty
        Dim supplierNumber As String = String.Empty
        Dim supplierName As String = String.Empty
        ' Same creator and supplier lookup as in InsertOrUpdateApprovers, but here the first row
        ' is taken whenever any row exists, not only when there is exactly one.
        Using dr1 As SqlClient.SqlDataReader = sqlCreatedUserName.ExecuteReader()
            If dr1.HasRows Then
                dr1.Read()
                strCreatedUserName = dr1("strUserName")
                supplierNumber = dr1("strSupplierNumber")
                supplierName = dr1("strSupplierName")
            End If
            dr1.Close()
        End Using

        'Setting Requsition Created UserName in The Approver's DataTable
        For intCnt As Integer = 0 To dtApprover.Rows.Count - 1
            dtApprover.Rows(intCnt)("strRequisitionCreatedUName") = strCreatedUserName
            dtApprover.Rows(intCnt)("strSupplierNumber") = supplierNumber
            dtApprover.Rows(intCnt)("strSupplierName") = supplierName
        Next

        'if a user is in the approver's datatable
        If (dtApprover.Rows.Count <> 0) Then
            'send Consecutive Notification to Approver
            SendNotificatioToPOApprover(dtApprover, True)
        End If
        ' Closes cn only if this method opened it, leaving a caller's open connection as it was.
        If strOrpnedConnectionClosing Then cn.Close()
    End Sub

#End Region

End Class
End Namespace
