' Notifies journal entry approvers and shows how many receipts are allocated to a document.
' SendConsecutiveNotificationToApprover finds the next pending approver for a document and
' approver group. It packs that user's name, notification preference, a Pending status and the
' entry creator's name into a table, then hands the table to SendNotificatioToPOApprover. That
' method sends an SMS and/or an email according to the preference, filling template placeholders
' from form fields. The shared connection cn is opened only if it is not already open, and is
' closed afterwards only in that case.
Imports System.Math
Imports System.Windows
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Palladium.DataAccess.Repository
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Send Consecutive Notification to Approver
    ''' </summary>
    ''' <remarks>Function will send consecutive approver selection and notificaiton to consvcutive approver</remarks>
    Private Sub SendConsecutiveNotificationToApprover(strDocNumber As String, intGroupId As Integer)
        ' Records whether this method opened the shared connection, so the Finally block closes it
        ' only then and leaves a caller's open connection open.
        Dim blnIsConnectionClose As Boolean = False
        If cn.State <> ConnectionState.Open Then
            cn.Open()
            blnIsConnectionClose = True
        End If

        Try
            Dim dtblUserDetails As New DataTable()
            dtblUserDetails.Columns.Add("strUserName", GetType(String))
            dtblUserDetails.Columns.Add("PreferredNotification", GetType(String))
            dtblUserDetails.Columns.Add("strDocStatus", GetType(String))
            dtblUserDetails.Columns.Add("strJECreatedUName", GetType(String))

            ' Selects approver-type 3 users in the group whose priority level equals the lowest
            ' level among users still at status 0 for this document while its pending entry has
            ' bitPosted = 0. The EXISTS clause keeps only users who are themselves still at status
            ' 0 for this document.
            Dim SqlCmd1 As SqlCommand = New SqlCommand("SELECT strUserName ,PreferredNotification ,intApproverGroupId FROM tblApprovalsDocLimit" +
                                                      " WHERE priorityLevel =" +
                                                      "( SELECT MIN(tblApprovalsDocLimit.priorityLevel) FROM tblApprovalsDocLimit" +
                                                      " INNER JOIN tblGLApprovalsUserTracking ON tblApprovalsDocLimit.intApproverGroupId = tblGLApprovalsUserTracking.intGroupId AND tblApprovalsDocLimit.strUserName = tblGLApprovalsUserTracking.strUserName" +
                                                      " INNER JOIN tblJournalEntryDocApprovalPending ON tblGLApprovalsUserTracking.strOrdGLDocID = tblJournalEntryDocApprovalPending.strJENo" +
                                                      " WHERE tblGLApprovalsUserTracking.strOrdGLDocID = @SqlDocNumber AND tblApprovalsDocLimit.intApproverGroupId = @SqlGroupId AND tblGLApprovalsUserTracking.intApprovalStatus = 0 AND tblJournalEntryDocApprovalPending.bitPosted = 0)" +
                                                      " AND intApproverGroupId = @SqlGroupId AND intApproverType = " & CStr(3) +
                                                      " AND EXISTS (SELECT 1 FROM tblGLApprovalsUserTracking AS t WHERE t.strOrdGLDocID = @SqlDocNumber AND t.intGroupId = @SqlGroupId AND t.strUserName = tblApprovalsDocLimit.strUserName AND t.intApprovalStatus = 0)", cn)
            SqlCmd1.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
            SqlCmd1.Parameters.AddWithValue("@SqlGroupId", intGroupId)

            ''Get user Notification Preference
            Dim strPOCreatedUName As String

            ' Only the first returned row is read, so when several users share the lowest priority
            ' level, only one of them is added.
            Using objReader As SqlDataReader = SqlCmd1.ExecuteReader
                If objReader.HasRows Then
                    objReader.Read()
                    dtblUserDetails.Rows.Add(objReader("strUserName"), objReader("PreferredNotification"), ClPOApprovers.PQUserApprovalStatus.Pending.ToString)
                End If
                objReader.Close()
            End Using

            'Get JE Created User Name
            Dim SqlGetPOCreatedUN As SqlCommand = New SqlCommand("SELECT strUserName FROM tblJournalEntryDocApprovalPending WHERE strJENo = @SqlDocNumber", cn)
            SqlGetPOCreatedUN.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
            ' Starts empty, so if no pending entry row exists for the document, the creator
            ' placeholder in the messages becomes an empty string.
            strPOCreatedUName = String.Empty
            Using objReader As SqlDataReader = SqlGetPOCreatedUN.ExecuteReader()
                If objReader.HasRows Then
                    objReader.Read()
                    strPOCreatedUName = objReader("strUserName")
                End If
                objReader.Close()
            End Using

            'Add JE Created User Name
            For i = 0 To dtblUserDetails.Rows.Count - 1
                ' Copies the single creator name onto every approver row, because the notification
                ' method reads it per row for the *UU* placeholder.
                dtblUserDetails.Rows(i)("strJECreatedUName") = strPOCreatedUName
            Next

            'Send Notification 
            If dtblUserDetails.Rows.Count <> 0 Then
                ' Runs only when the query found a pending approver; with no row, nothing is sent.
                SendNotificatioToPOApprover(dtblUserDetails, True)
            End If

        Finally
            ' Closes the connection only if this method opened it, even when a query or the
            ' notification throws.
            If blnIsConnectionClose Then
                cn.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Send notification to approver
    ''' </summary>
    ''' <remarks>Purpose of function to send notificatio to perticular approver</remarks>
    Private Sub SendNotificatioToPOApprover(dt As DataTable, Optional blnIsRequiredToGeneratePDF As Boolean = False)
        Dim clpo As New ClPOApprovers
        ' Templates are fetched once with arguments 3 and 1, and row 0 supplies both the SMS and
        ' the email text, so at least one row is expected.
        Dim dt1 As DataTable = clpo.GetNotificationMessages(3, 1)

        For k As Integer = 0 To dt.Rows.Count - 1
            ' Only rows marked Pending are notified; rows built by
            ' SendConsecutiveNotificationToApprover are always Pending.
            If dt.Rows(k)("strDocStatus") = ClPOApprovers.PQUserApprovalStatus.Pending.ToString Then
                'SMS
                If dt.Rows(k)("PreferredNotification").ToString().Contains("SMS") Then
                    Dim CellNumber As String = ""

                    Try
                        ' A failed lookup or a Nothing result becomes an empty string, so a
                        ' missing number silently skips the SMS instead of aborting the email
                        ' branch.
                        CellNumber = Trim(clpo.GetApproverCellNumber(dt.Rows(k)("strUserName")))
                        If CellNumber Is Nothing Then
                            CellNumber = ""
                        End If
                    Catch
                        CellNumber = ""
                    End Try

                    If CellNumber.Length > 0 Then
                        'Replace the variables with actual values. 
                        Dim strMessage As String = dt1.Rows(0)("NotificationSMS")

                        ' Fills *NN* from strREName, *DD* with today's short date, *UU* with the
                        ' creator and *TT* with the raw credits text; for example, "JE *NN* by
                        ' *UU*" with strREName "J100" and creator "amy" becomes "JE J100 by amy".
                        strMessage = Replace(strMessage, "*NN*", strREName)
                        strMessage = Replace(strMessage, "*DD*", FormatDateTime(Now, DateFormat.ShortDate))
                        strMessage = Replace(strMessage, "*UU*", dt.Rows(k)("strJECreatedUName"))
                        strMessage = Replace(strMessage, "*TT*", nudCredits.Text)

                        SendSMSNotificationForPOApproval(CellNumber, strMessage)
                    End If
                End If

                'EMail
                If dt.Rows(k)("PreferredNotification").ToString().Contains("EMAIL") Then
                    Dim EmailID As String = ""

                    Try
                        ' Handled like the SMS lookup: any failure or Nothing leaves EmailID
                        ' empty, and the email is skipped.
                        EmailID = Trim(clpo.GetApproverEmailAddress(dt.Rows(k)("strUserName")))
                        If EmailID Is Nothing Then
                            EmailID = ""
                        End If
                    Catch
                        EmailID = ""
                    End Try

                    If EmailID.Length > 0 Then
                        Dim mail As New clEmail
                        Dim strMessage As String = dt1.Rows(0)("NotificationEMAIL")
                        Dim strSubject As String = "Journal Entry Approval"
                        Dim strCC As String = ""

                        'Replace the variables with actual values. 
                        strMessage = Replace(strMessage, "*NN*", strREName)
                        strMessage = Replace(strMessage, "*DD*", FormatDateTime(Now, DateFormat.ShortDate))
                        strMessage = Replace(strMessage, "*UU*", dt.Rows(k)("strJECreatedUName"))
                        ' Unlike the SMS text, the email total is formatted to two decimals. The
                        ' home currency symbol is prefixed only when nudExchange is hidden, so
                        ' "1234.5" becomes "Total: 1,234.50" in an en-US locale. CDec throws here
                        ' if the credits text is not numeric.
                        If nudExchange.Visible Then
                            strMessage = Replace(strMessage, "*TT*", "Total: " & FormatNumber(CDec(nudCredits.Text), 2))
                        Else
                            strMessage = Replace(strMessage, "*TT*", "Total: " & PL_HomeCurrencySymbol & FormatNumber(CDec(nudCredits.Text), 2))
                        End If
                        mail.SendMail(EmailID, strSubject, strMessage, strCC, Nothing, True, False)
                    End If


                End If
            End If

        Next
    End Sub

#Region "Receipt"

    Private Async Sub GetReceiptDetails(ByVal docnumber As String)
        Try
            ' The button is enabled before the fetch, so it stays enabled even when the lookup
            ' fails or returns nothing.
            btnReceipts.Enabled = True
            Dim paymentTaskResult = Await New CommonAccessDB().GetPaymentDocuments(docnumber)
            Dim allocatedDocuments = New List(Of Global.Palladium.Entities.CommonEntity.DocumentViewEntity)(paymentTaskResult)
            ' The caption changes only when at least one document is found; for example, three
            ' documents give "Allocated Receipts (3)", and otherwise the existing text stays.
            If allocatedDocuments IsNot Nothing AndAlso allocatedDocuments.Count > 0 Then
                btnReceipts.Text = If(allocatedDocuments.Count.ToString() = "0", "Allocated Receipts", "Allocated Receipts (" + allocatedDocuments.Count.ToString() + ")")
            End If
        Catch ex As Exception
            ' Because this is an Async Sub that callers cannot await, errors are caught here and
            ' shown in a dialog owned by this form.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region
End Class
End Namespace
