' Approval handling for the purchases form. It picks the approver group whose limit range covers
' the document total and checks requisitions against budget variances and the vendor's monthly
' limit. It then approves or declines a document awaiting approval. Approval first passes the
' budget check, then records a purchase order through a hidden second instance of this form, and
' then marks the current user's pending approval row Approved. Declining marks that row Rejected
' inside one transaction, together with the cleared flag and a tracking row. Both paths share the
' cn connection, the TempBool flag and the FrmPODocsAwaitingApproval list, which loses the clicked
' row once the change is stored.
#Region " Imports "
Option Explicit On 
Imports Palladium.DAL
#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region " Declarations "
    Private blnAdjustingRQ As Boolean                   ' Indicates whether a requisition is being adjusted
    ''' <summary>
    ''' Collects one authorization record for each budget override granted in
    ''' CheckPRApprovalForOverBudget.
    ''' </summary>
    Private oAuthorizeTracking As clAuthorizeTracking
    ''' <summary>
    ''' Set on the hidden order form around its FileRecord call in ApproveDocument, and cleared in
    ''' the Finally whether or not recording succeeded.
    ''' </summary>
    Private blnRecordInProgress As Boolean
    ''' <summary>
    ''' Budget lines read by CheckPRApprovalForOverBudget. It must hold a list before that check
    ''' runs, because Any on Nothing throws and the check then returns False.
    ''' </summary>
    Private listPurchaseTargetBudgetCalculation As List(Of InvPurchaseTargetBudgetInfo)
    ''' <summary>
    ''' Filled by DeclineTrackingDatarecord after the decline commits, just before the response
    ''' notification is sent. strDeclineReasonDesc holds the matching description looked up from
    ''' tblRequisitionReasons.
    ''' </summary>
    Private strDeclineReasonCode As String
    Private strDeclineReasonDesc As String

    '19102023 - Purchases Price Override
    Public blnApproverCancelled As Boolean
#End Region

#Region " Controls "
    Friend WithEvents btnConvert As System.Windows.Forms.ToolStripButton
    Friend WithEvents dtpDocDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtVendNumber As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Its visibility marks a document in another currency. In that case the approval limit is the
    ''' total times this rate, and notification totals are shown without the home currency symbol.
    ''' </summary>
    Friend WithEvents nudExchange As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents flxPurchases As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnApprove As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboApprovers As System.Windows.Forms.ComboBox
    Friend WithEvents lblApprovers As System.Windows.Forms.Label
    ''' <summary>
    ''' CheckTheApprovers reads strGroupName from row 1, the first row under the header, as the last
    ''' approver.
    ''' </summary>
    Friend WithEvents flxApprovers As C1.Win.C1FlexGrid.C1FlexGrid
#End Region


#Region " Methods "

    ''' <summary>
    ''' Sends each recipient row of dt the rejection template by SMS, email or both. The templates
    ''' come from the first row of GetNotificationMessages(0, 2). The preference column is matched
    ''' with Contains, so a value naming both channels gets both messages.
    ''' </summary>
    Private Sub SendNotificationForRejection(ByVal dt As DataTable)
        Dim oclPOAppr As New ClPOApprovers
        Dim dtMessage As DataTable = oclPOAppr.GetNotificationMessages(0, 2)


        Dim strSMS As String = CType(dtMessage.Rows(0).Item("NotificationSMS"), String)
        Dim strMessage As String = CType(dtMessage.Rows(0).Item("NotificationEMAIL"), String)
        For rowNum As Integer = 0 To dt.Rows.Count - 1

            ' A blank preference is written back into dt as EMAIL, so such recipients get email
            ' only.
            If String.IsNullOrWhiteSpace(dt.Rows(rowNum).Item("strPreferredNotification").ToString) Then
                dt.Rows(rowNum).Item("strPreferredNotification") = "EMAIL"
            End If
            If dt.Rows(rowNum).Item("strPreferredNotification").ToString.Contains("SMS") Then
                Dim strSMSNumber As String = ""
                Try
                    ' A DBNull cell becomes an empty string, and an empty number skips the SMS
                    ' without an error.
                    strSMSNumber = Trim(dt.Rows(rowNum).Item("strCellNumber").ToString)
                    If strSMSNumber Is Nothing Then strSMSNumber = ""
                Catch
                    strSMSNumber = ""
                End Try
                If strSMSNumber.Length > 0 Then
                    Dim strSMSbody As String = strSMS
                    ' Placeholders are *NN* document number, *DD* creation date, *UU* creator,
                    ' *TT* total, *AUU* approver and *ADD* approval date. The *UU* and *DD*
                    ' replacements leave *AUU* and *ADD* untouched, because in those the character
                    ' before UU or DD is A, not an asterisk.
                    strSMSbody = Replace(strSMSbody, "*NN*", CType(dt.Rows(rowNum).Item("strDocNumber"), String))
                    strSMSbody = Replace(strSMSbody, "*DD*", FormatDateTime(Convert.ToDateTime(dt.Rows(rowNum).Item("dteCreatedDateTime")), DateFormat.ShortDate))
                    strSMSbody = Replace(strSMSbody, "*UU*", CType(dt.Rows(rowNum).Item("strCreatedUserName"), String))
                    ' A visible exchange rate means a foreign currency document, so no home symbol
                    ' is prefixed. With a total of 1234.5 and comma grouping the text is "Total:
                    ' 1,234.50"; otherwise the home currency symbol comes before the number.
                    If nudExchange.Visible = True Then
                        strSMSbody = Replace(strSMSbody, "*TT*", "Total: " & FormatNumber(CDec(nudTotal.Text), 2))
                    Else
                        strSMSbody = Replace(strSMSbody, "*TT*", "Total: " & PL_HomeCurrencySymbol & FormatNumber(CDec(nudTotal.Text), 2))
                    End If
                    strSMSbody = Replace(strSMSbody, "*AUU*", CType(dt.Rows(rowNum).Item("strApprovedUserName"), String))
                    strSMSbody = Replace(strSMSbody, "*ADD*", FormatDateTime(Convert.ToDateTime(dt.Rows(rowNum).Item("dteApprovedDateTime")), DateFormat.ShortDate))

                    SendSMSNotificationForPOApproval(strSMSNumber, strSMSbody)
                End If
            End If
            If dt.Rows(rowNum).Item("strPreferredNotification").ToString.Contains("EMAIL") Then
                Dim strEmail As String = ""
                Try
                    strEmail = Trim(dt.Rows(rowNum).Item("strEmail").ToString)
                    If strEmail Is Nothing Then strEmail = ""
                Catch
                    strEmail = ""
                End Try
                If strEmail.Length > 0 Then
                    Dim oEmail As New clEmail
                    Dim strMessageTobeSent As String = strMessage
                    strMessageTobeSent = Replace(strMessageTobeSent, "*NN*", CType(dt.Rows(rowNum).Item("strDocNumber"), String))
                    strMessageTobeSent = Replace(strMessageTobeSent, "*DD*", FormatDateTime(Convert.ToDateTime(dt.Rows(rowNum).Item("dteCreatedDateTime")), DateFormat.ShortDate))
                    strMessageTobeSent = Replace(strMessageTobeSent, "*UU*", CType(dt.Rows(rowNum).Item("strCreatedUserName"), String))
                    If nudExchange.Visible = True Then
                        strMessageTobeSent = Replace(strMessageTobeSent, "*TT*", "Total: " & FormatNumber(CDec(nudTotal.Text), 2))
                    Else
                        strMessageTobeSent = Replace(strMessageTobeSent, "*TT*", "Total: " & PL_HomeCurrencySymbol & FormatNumber(CDec(nudTotal.Text), 2))
                    End If
                    strMessageTobeSent = Replace(strMessageTobeSent, "*AUU*", CType(dt.Rows(rowNum).Item("strApprovedUserName"), String))
                    strMessageTobeSent = Replace(strMessageTobeSent, "*ADD*", FormatDateTime(Convert.ToDateTime(dt.Rows(rowNum).Item("dteApprovedDateTime")), DateFormat.ShortDate))

                    Dim strfile As String = ""
                    ' The PDF is generated again for each email recipient and attached to that
                    ' recipient's message.
                    strfile = GeneratePDFForRequisition()

                    oEmail.SendMail(strEmail, "Purchase Quote Approval", strMessageTobeSent, strfile, Nothing, True, False)



                End If
            End If
        Next rowNum


    End Sub
    ''' <summary>
    ''' Sets one user's pending (status 0) approval row in one approver group to intStatus and
    ''' stamps its update time. Rows already approved or rejected don't match, so a repeated call
    ''' changes nothing; the affected row count isn't checked.
    ''' </summary>
    Private Sub UpdateApproverStatus(ByVal strDocNumber As String, ByVal intGroupId As Integer, ByVal intStatus As Integer, _
                                         ByVal strStatusUpdateBy As String, Optional ByVal transaction As SqlClient.SqlTransaction = Nothing)
        Dim oRows As Long
        Dim oclient As SqlClient.SqlCommand
        oclient = New SqlClient.SqlCommand

        ' cn is opened here when closed. Without a transaction it is closed again in Finally; with
        ' one, the caller keeps the connection open for its later commands.
        If Not cn.State = ConnectionState.Open Then
            cn.Open()
        End If

        ' Any failure rolls back a passed transaction before rethrowing, so a caller that rolls
        ' back again afterwards must tolerate an already finished transaction.
        Try
            oclient.CommandText = "update tblPQApprovalsUserTracking Set intApprovalStatus=@SqlStatus, rowUpdated =@SqlDate " &
                "where strOrdPDocID=@SqlDocNumber And intApprovalStatus=0 And intGroupId=@SqlGroupId And strUserName=@SqlUserName"
            oclient.Connection = cn
            If Not IsNothing(transaction) Then oclient.Transaction = transaction
            oclient.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
            oclient.Parameters.AddWithValue("@SqlGroupId", CType(intGroupId, Integer))
            oclient.Parameters.AddWithValue("@SqlStatus", CType(intStatus, Integer))
            oclient.Parameters.AddWithValue("@SqlDate", Date.Now)
            oclient.Parameters.AddWithValue("@SqlUserName", strStatusUpdateBy)
            oRows = oclient.ExecuteNonQuery()

            ' Marks a savepoint named UpdateUserStatus inside the caller's transaction after the
            ' update.
            If Not IsNothing(transaction) Then transaction.Save("UpdateUserStatus")

        Catch ex As Exception
            ' Rollback the transaction if there's a problem.
            If Not IsNothing(transaction) Then transaction.Rollback()
            oclient.Dispose()
            Throw
        Finally
            If IsNothing(transaction) Then
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            End If
        End Try
    End Sub

    'to approve the document
    Private Function ApproveDocument(ByVal strCurrentDocNumber As String, Optional ByVal GroupId As Integer = Nothing, Optional ByVal Approver As String = Nothing) As Boolean
        ' Approval stops before any change when the budget check refuses or its override is not
        ' authorized.
        If CheckPRApprovalForOverBudget() = False Then
            Return False
        End If

        Me.Cursor = Cursors.WaitCursor

        ' TempBool stays True while the conversion runs and is cleared on the return paths after
        ' recording.
        TempBool = True
        ' A second, purchase order instance of this form does the recording. Show runs its load
        ' logic, and the form is then hidden until the order is known to be posted.
        Dim oPO As New frmPurchases(PurchaseType.PurchaseOrder, False)
        oPO.Show()
        oPO.Visible = False
        If oPO.ClearForm(False, True) = False Then Exit Function
        ' Fills the new form from the document awaiting approval before it is recorded.
        oPO.LoadDocumentForConversion(strCurrentDocNumber, True)
        Try
            'Validations, Record and Posting are in Record_Click
            oPO.blnRecordInProgress = True
            ' Set before FileRecord and reset in Finally whether or not it throws. An exception is
            ' shown here, and the posted check below then decides the outcome.
            oPO.btnRecord.Tag = "Record"
            oPO.FileRecord(True, strCurrentDocNumber, True)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            oPO.blnRecordInProgress = False
            oPO.btnRecord.Tag = ""
        End Try

        '19102023 - Purchases Price Override
        ' Nothing is approved unless the order was recorded. FileRecord shows its own refusals
        ' and failures.
        If oPO.blnApproverCancelled = True OrElse Not oPO.blnPosted Then
            oPO.Close()
            Me.Cursor = Cursors.Default
            TempBool = False
            Return False
        End If

        ' The recorded order is shown on top with conversion disabled.
        oPO.btnConvert.Enabled = False
        oPO.Visible = True
        oPO.TopMost = True

        Try
            ' With no Approver, the GroupId argument names the group; otherwise the Approver
            ' string is converted to an integer and used as the group id. A failure here leaves
            ' the recorded order in place and returns False.
            If Approver Is Nothing Then
                UpdateApproverStatus(strCurrentDocNumber, GroupId, ClPOApprovers.PQUserApprovalStatus.Approved, PL_oCurrentUser.UserName)
            Else
                UpdateApproverStatus(strCurrentDocNumber, CType(Approver, Integer), ClPOApprovers.PQUserApprovalStatus.Approved, PL_oCurrentUser.UserName)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.Cursor = Cursors.Default
            TempBool = False
            Return False
        End Try


        ' After approval this form closes and the clicked row leaves the awaiting list. That
        ' list's grid is then reloaded with the documents still awaiting the current user.
        oPO.SetApproversGridData(strCurrentDocNumber)
        Me.Cursor = Cursors.Default
        Me.Close()
        FrmPODocsAwaitingApproval.DocsView.DeleteRow(lastclicked)
        FrmPODocsAwaitingApproval.DocsView.RefreshData()
        TempBool = False
        Dim ds As DataTable
        Dim ocl As New ClPODocsForPOApproval
        ds = New DataTable
        ds = ocl.GetAllDocsForApproval(PL_oCurrentUser.UserName)
        FrmPODocsAwaitingApproval.grdPOApprovalDocs.DataSource = ds
        ds.Dispose()

        Return True

    End Function

    ''' <summary>
    ''' Declines a document for the group selected in cboApprovers with the given reason code. The
    ''' approver row, the order's bitCleared flag and a new tracking row are written in one
    ''' transaction. The priority and reason lookups and the notification run after the commit.
    ''' </summary>
    Private Sub DeclineTrackingDatarecord(ByVal strCurrentDocNumber As String, ByVal strReasonCode As String)
        TempBool = True

        Dim transaction As SqlClient.SqlTransaction = Nothing
        Dim strPriorityLevel As Integer
        Dim strReasonDesc As String
        Dim blnCommitted As Boolean = False

        Try
            If Not cn.State = ConnectionState.Open Then
                cn.Open()
            End If
            ' UpdateApproverStatus rolls this transaction back itself if its update fails, which
            ' is why the rollback below is wrapped in an empty Catch.
            transaction = cn.BeginTransaction()
            'Update the pquseraproval table
            UpdateApproverStatus(strCurrentDocNumber, CType(cboApprovers.SelectedValue, Integer), ClPOApprovers.PQUserApprovalStatus.Rejected, PL_oCurrentUser.UserName, transaction)

            'changing the status Bit Cleared of the declined document is set as true
            Dim comd As New SqlClient.SqlCommand("UPDATE tblOrderDocP SET bitCleared = 1 WHERE strOrdPDocID = @SQDocID", cn, transaction)
            comd.Parameters.AddWithValue("@SQDocID", strCurrentDocNumber)
            comd.ExecuteNonQuery()

            'inserting new values in tblPOApprovalTracking
            Dim compid As New SqlClient.SqlCommand("INSERT INTO tblPOApprovalTracking VALUES (@SQstrReqQuoteDocID, REPLACE(CONVERT(varchar, @SQdteDateofApproval, 101), '/', '') + REPLACE(CONVERT(varchar, @SQdteDateofApproval, 108), ':', ''), @SQdecDocTotalIncl, @SQstrDocCreatorUsername, @SQstrApproverUsername, @SQdteDocCreationDate, @SQdteDateofApproval, @SQstrDeclineReasonCodeText, @SQblnShowStatus)", cn, transaction)
            ' The positional VALUES list follows the column order of tblPOApprovalTracking. The
            ' second value is built from the approval time: style 101 gives mm/dd/yyyy and style
            ' 108 gives hh:mm:ss. Stripping the separators leaves fourteen digits, mmddyyyy
            ' followed by hhmmss.
            compid.Parameters.AddWithValue("@SQstrReqQuoteDocID", strCurrentDocNumber)
            compid.Parameters.AddWithValue("@SQdecDocTotalIncl", nudTotal.Value)
            compid.Parameters.AddWithValue("@SQstrDocCreatorUsername", CreatorUser)
            compid.Parameters.AddWithValue("@SQstrApproverUsername", PL_oCurrentUser.UserName)
            compid.Parameters.AddWithValue("@SQdteDocCreationDate", dtpDocDate.Value)
            compid.Parameters.AddWithValue("@SQdteDateofApproval", Now)
            compid.Parameters.AddWithValue("@SQstrDeclineReasonCodeText", strReasonCode)
            compid.Parameters.AddWithValue("@SQblnShowStatus", True)
            compid.ExecuteNonQuery()
            transaction.Commit()
            ' Everything after the commit runs outside the transaction. An error there is still
            ' shown and the rollback attempt fails silently. The row is still removed from the
            ' awaiting list, because the decline is already stored.
            blnCommitted = True

            Dim cmdPriority As New SqlClient.SqlCommand("SELECT priorityLevel FROM tblApprovalsDocLimit(NOLOCK) WHERE intApproverGroupId = @SQLGroupID AND strUserName = @SQLCurrentUser", cn)
            cmdPriority.Parameters.AddWithValue("@SQLGroupID", cboApprovers.SelectedValue)
            cmdPriority.Parameters.AddWithValue("@SQLCurrentUser", PL_oCurrentUser.UserName)
            ' With no matching row, ExecuteScalar returns Nothing, which CInt turns into 0.
            strPriorityLevel = CInt(cmdPriority.ExecuteScalar)

            Dim cmdDeny As New SqlClient.SqlCommand("SELECT strIRReasonDesc FROM tblRequisitionReasons(NOLOCK) WHERE strIRReasonCode = @SQLReasonCode", cn)
            cmdDeny.Parameters.AddWithValue("@SQLReasonCode", strReasonCode)
            strReasonDesc = CStr(cmdDeny.ExecuteScalar)

            ' The reason code and its description are kept in form fields before the notification
            ' is sent. GetUsersToWhomSendNotification receives the selected group, the priority
            ' level twice and 2, and its result gets a Rejected response.
            strDeclineReasonDesc = strReasonDesc
            strDeclineReasonCode = strReasonCode
            SendNotificationForResponse(GetUsersToWhomSendNotification(strCurrentDocNumber, CInt(cboApprovers.SelectedValue), strPriorityLevel, strPriorityLevel, 2), ClPOApprovers.PQUserApprovalStatus.Rejected.ToString)
        Catch ex As Exception
            Try
                If Not transaction Is Nothing Then transaction.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally

            Try
                ' The connection is closed on every path, including after a failed commit.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' This runs only when the decline committed.
        If blnCommitted Then
            FrmPODocsAwaitingApproval.DocsView.DeleteRow(lastclicked)
        End If
        TempBool = False
    End Sub

    ''' <summary>
    ''' For requisitions and purchase orders under approvals, fills cboApprovers with the active
    ''' purchase order approver groups whose docLimitIncFrom to docLimitIncTo range contains the
    ''' document total. It preselects the last approver group when that group is in the list.
    ''' </summary>
    Private Sub CheckTheApprovers()
        If TransactionType = PurchaseType.Requisition Or TransactionType = PurchaseType.PurchaseOrder Then
            If blnUsingPOApprovals Then
                cboApprovers.Visible = True
                lblApprovers.Visible = True
                btnConvert.Enabled = False
                ' When the approve button is visible, the combo and its label are hidden again.
                If btnApprove.Visible Then
                    cboApprovers.Visible = False
                    lblApprovers.Visible = False
                End If

                Dim decDocLimit As Decimal = CDec(0)
                If nudExchange.Visible Then
                    ' The limit is compared in home currency: a total of 1000 at rate 0.055 gives
                    ' 55.
                    decDocLimit = nudTotal.Value * nudExchange.Value
                Else
                    decDocLimit = nudTotal.Value
                End If

                ' The last approver is updated only when the combo already has a selection. When
                ' not adjusting, the first group in flxApprovers takes precedence over the combo
                ' text.
                If cboApprovers.Items.Count > 0 And cboApprovers.SelectedIndex <> -1 Then
                    If Not blnAdjustingRQ Then
                        If flxApprovers.Rows.Count > 1 Then
                            strLastApprover = CStr(flxApprovers(1, "strGroupName"))
                        Else
                            strLastApprover = cboApprovers.Text
                        End If
                    Else
                        strLastApprover = cboApprovers.Text
                    End If
                End If

                ' Invariant formatting keeps a decimal point in the SQL text, so 55.5 is written
                ' as 55.5 and not 55,5 under a comma culture.
                Dim strDocLimit As String = decDocLimit.ToString(Globalization.CultureInfo.InvariantCulture)
                Dim dt As DataTable = ClPOApprovers.GetDBRecordsasDataset("SELECT * from tblPQApprovalsGroup where CAST(" & strDocLimit & " AS MONEY)>= docLimitIncFrom and CAST(" & strDocLimit & " AS MONEY)<= docLimitIncTo and bitInactive=0  and intApproverType = " & ClPOApprovers.ApproverType.PurchaseOrder)

                cboApprovers.DataSource = dt
                cboApprovers.DisplayMember = "strGroupName"
                cboApprovers.ValueMember = "ID"

                ' Without a stored last approver, or when it isn't in the new list, the first
                ' returned group is selected.
                If dt.Rows.Count > 0 Then
                    'Show the last approver as the default
                    If String.IsNullOrWhiteSpace(strLastApprover) Then
                        cboApprovers.SelectedIndex = cboApprovers.FindStringExact(CStr(dt.Rows(0).Item("strGroupName")))
                    Else
                        If cboApprovers.FindStringExact(strLastApprover) >= 0 Then
                            cboApprovers.SelectedIndex = cboApprovers.FindStringExact(strLastApprover)
                        Else
                            cboApprovers.SelectedIndex = cboApprovers.FindStringExact(CStr(dt.Rows(0).Item("strGroupName")))
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False when a requisition's budget overrun is not authorized or any error occurs, and
    ''' True otherwise. Only requisitions with budgets enabled are checked, and only for users who
    ''' are neither admin nor allowed to approve over budget.
    ''' </summary>
    Private Function CheckPRApprovalForOverBudget() As Boolean
        Try
            If TransactionType = PurchaseType.Requisition And IsBudgetEnable() Then
                ' A line triggers the override when it has a positive year-to-date budget and a
                ' negative period or year-to-date variance, for example a budget of 5000 with a
                ' period variance of -200.
                If (PL_oCurrentUser.IsAdmin = False And PL_oCurrentUser.APPRBudOnPRApproval = False) And listPurchaseTargetBudgetCalculation.Any(Function(x) x.YearToDateBudget > 0 And (x.PeriodVariance < 0 Or x.YearToDateVariance < 0)) Then
                    Dim oAuthorize As New frmAuthorization(frmAuthorization.AuthType.Purchases)

                    oAuthorize.Text = "Purchase Budget " & oAuthorize.Text

                    Try
                        Dim oUsers As New clUsers
                        ' Only admin users who are not locked out are offered as authorizers.
                        For Each oUser As cUser In oUsers
                            If oUser.IsAdmin AndAlso Not oUser.IsLockedOut Then
                                oAuthorize.lvwUsers.Items.Add(oUser.UserName, 0)
                            End If
                        Next
401:
                        ' Cancelling the dialog refuses. A wrong password clears the field and
                        ' jumps back to show the dialog again, so the dialog repeats until a
                        ' password matches or the user cancels.
                        If oAuthorize.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                            Return False
                        End If

                        ' With no user selected, SelectedItems(0) throws and the Catch below
                        ' returns False.
                        If oUsers.Item(oAuthorize.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(oAuthorize.txtPassword.Text) = False Then
                            System.Windows.MessageBox.Show("Password Failure!", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                            oAuthorize.txtPassword.Clear()
                            GoTo 401
                        End If

                        ' Authorization was OK.
                        Dim oClAuthTrack As New clAuthTrack

                        ' The record names the authorizing admin and the current user, and the
                        ' reason is set only when one was entered.
                        oClAuthTrack.DocType = 0

                        oClAuthTrack.Adjust = False

                        oClAuthTrack.AuthUserName = oAuthorize.lvwUsers.SelectedItems(0).Text

                        ' Password accepted ... get user details.
                        oClAuthTrack.UserName = PL_oCurrentUser.UserName


                        If Len(oAuthorize.cboAuthReason.Text) > 0 Then

                            oClAuthTrack.ReasonCode = oAuthorize.cboAuthReason.Text

                        End If
                        oAuthorizeTracking.Add(oClAuthTrack)

                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        flxPurchases.Focus()
                        Return False
                    End Try

                End If
            End If
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the vendor's monthly limit would be exceeded or cannot be checked (the
    ''' error is shown). An empty view result or an already posted document gives False.
    ''' </summary>
    Private Function CheckPOVendorLimitReached() As Boolean
        Try
            ' Only unposted requisitions are checked, and only the first view row for the vendor
            ' text is used.
            If TransactionType = PurchaseType.Requisition And Not blnPosted Then
                ' Single quotes in the vendor text are doubled so the value stays inside the SQL
                ' string literal.
                Dim dt As DataTable = ClPOApprovers.GetDBRecordsasDataset("Select * from vw_PO_Limit_Calculations where strVendorEmpName = '" & Replace(txtVendNumber.Text, "'", "''") & "'")
                If dt.Rows.Count > 0 Then
                    Dim decPurchasesTotal As Decimal = CDec(0)
                    ' A null month total counts as 0.
                    If IsDBNull(dt.Rows(0).Item("Total_For_Month")) Then
                        decPurchasesTotal = CDec(0)
                    Else
                        decPurchasesTotal = CDec(dt.Rows(0).Item("Total_For_Month"))
                    End If
                    Dim decVendLimit As Decimal = CDec(0)
                    ' A null or zero vendor limit leaves through Exit Function and returns the
                    ' default False, so no limit applies.
                    If IsDBNull(dt.Rows(0).Item("PO_Vendor_Limit")) OrElse dt.Rows(0).Item("PO_Vendor_Limit") = 0 Then Exit Function
                    decVendLimit = CDec(dt.Rows(0).Item("PO_Vendor_Limit"))
                    ' For example, a month total of 8000 plus a document of 2500 gives 10500.
                    ' Against a limit of 10000 the error shows 500 over and the result is True.
                    Dim decDocumentLimit As Decimal = nudTotal.Value + decPurchasesTotal
                    If decDocumentLimit > decVendLimit Then
                        Dim ex As New Exception("The Vendor Limit has been reached - The Amount Over The Set Limit Is: " & mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(decDocumentLimit - decVendLimit, strVendCurrencyCode))
                        ErrorDialog.Show(ex, Me, False)
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
            Return False
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Return True
        End Try

    End Function
#End Region

End Class
End Namespace
