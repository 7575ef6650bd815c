' Part of the sales form that checks bin issue quantities against sales quantities, chooses a
' credit-request approval group from the document total, and records that group and its users'
' approval rows. CheckTheApprovers fills cboApprovers and remembers the last choice in
' strLastApprover. InsertOrUpdateApprovers reads the group from cboApprovers.SelectedValue, so the
' combo must already be bound and selected when it runs. The grid flxSales, the bin list
' listInvBinExtRowId, the flags blnAdjusting and blnAdjustingDA, and the form's connections are
' state shared with the rest of the class.
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit
Imports DevExpress.Pdf
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Layout
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports Palladium.Views
Imports Palladium.DAL
Imports global_variables = Palladium.Common.[Shared]

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "A: Declarations"

#Region "A.1: Shared Variables"

#End Region

#Region "A.2: Local Variables"

#End Region

#Region "A.3: Controls"

    ''' <summary>
    ''' Toolbar button that CheckTheApprovers disables whenever credit-note approvals are active for
    ''' a credit request.
    ''' </summary>
    Friend WithEvents btnConvert As System.Windows.Forms.ToolStripButton

#End Region

#End Region

#Region "E: Sales Methods/Functions"

    ''' <summary>
    ''' For invoices and credit notes, each grid row from row 1 onward with column 15 equal to 1
    ''' must have bin issue quantities that sum exactly to its sales quantity in column 4. The
    ''' method returns False at the first mismatch after warning the user, and True when every
    ''' flagged row matches or the document is another type.
    ''' </summary>
    Private Function CheckBinQtyandRowIds() As Boolean

        Try
            If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                For I As Integer = 1 To flxSales.Rows.Count - 1
                    If CInt(flxSales.Item(I, 15)) = 1 Then
                        ' The default key is the row's intId column. Sum over no matching bin
                        ' entries gives 0, so a flagged line with no bin entries passes only when
                        ' its sales quantity is also 0.
                        Dim totalRows As Object = (From s In listInvBinExtRowId Where s.intRowId = flxSales.Item(I, intId)).Sum(Function(s) s.decIssueQty)
                        If blnAdjusting Or blnAdjustingDA Then
                            ' While adjusting, column 74 replaces the key chosen above, whatever
                            ' the other columns hold.
                            totalRows = (From s In listInvBinExtRowId Where s.intRowId = flxSales.Item(I, 74)).Sum(Function(s) s.decIssueQty)
                        Else
                            ' The first non-blank column among 67, 66, 88 and 92 chooses the key
                            ' column (68, intId, 90 or 94). When all four are blank, the default
                            ' sum from intId stands.
                            If Not String.IsNullOrWhiteSpace(flxSales.Item(I, 67)) Then
                                totalRows = (From s In listInvBinExtRowId Where s.intRowId = flxSales.Item(I, 68)).Sum(Function(s) s.decIssueQty)
                            ElseIf Not String.IsNullOrWhiteSpace(flxSales.Item(I, 66)) Then
                                totalRows = (From s In listInvBinExtRowId Where s.intRowId = flxSales.Item(I, intId)).Sum(Function(s) s.decIssueQty)
                            ElseIf Not String.IsNullOrWhiteSpace(flxSales.Item(I, 88)) Then
                                totalRows = (From s In listInvBinExtRowId Where s.intRowId = flxSales.Item(I, 90)).Sum(Function(s) s.decIssueQty)
                            ElseIf Not String.IsNullOrWhiteSpace(flxSales.Item(I, 92)) Then
                                totalRows = (From s In listInvBinExtRowId Where s.intRowId = flxSales.Item(I, 94)).Sum(Function(s) s.decIssueQty)
                            End If
                        End If

                        ' Credit notes can hold signed quantities, so the bin total takes the sign
                        ' of the sales quantity. For example, sales qty -5 and bin total 5 gives
                        ' -5, which then matches. A sales qty of 0 leaves the total unchanged.
                        If TransactionType = SalesType.CreditNote Then
                            If CDec(flxSales.Item(I, 4)) > 0 And totalRows < 0 Then
                                totalRows *= -1D
                            ElseIf CDec(flxSales.Item(I, 4)) < 0 And totalRows > 0 Then
                                totalRows *= -1D
                            End If
                        End If

                        ' The comparison is exact decimal equality, so 4.5 and 4.50 match but
                        ' 4.499 and 4.5 do not. No tolerance is applied.
                        If CDec(totalRows) <> CDec(flxSales.Item(I, 4)) Then
                            ' Column 82 supplies the line number shown to the user.
                            MessageBox.Show("Issued Qty (" & CStr(totalRows) & ") is not equal to Sales Qty (" & CStr(flxSales.Item(I, 4)) & ") on line item " & CStr(flxSales.Item(I, 82)) & ".", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            ' Any conversion error, such as a non-numeric value in column 15 or column 4, shows
            ' the message and counts as a failed check.
            MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

#End Region

#Region "I: Reporting Functions"

    ''' <summary>
    ''' Opens the document viewer modally for the current document number. GetReceiptDetails runs
    ''' only after the dialog closes, so the receipt details are reloaded after the viewer is
    ''' dismissed.
    ''' </summary>
    Private Sub btnReceipts_Click(sender As Object, e As EventArgs) Handles btnReceipts.Click
        Try
            Dim win = New DocumentViewer(txtDocNumber.Text)
            win.ShowDialog()
            GetReceiptDetails(txtDocNumber.Text)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Applies to credit requests only. It shows the approver controls and rebinds cboApprovers to
    ''' the active groups whose limits bracket the document total. It then reselects the previously
    ''' chosen group when that group is still offered, otherwise the first group returned.
    ''' </summary>
    Private Sub CheckTheApprovers()
        'Will Check which Approvers can approve a creditnote
        If TransactionType = SalesType.CreditRequest Then
            If global_variables.SystemVariables.PL_IsCreditNoteApprovalsActivated Then
                cboApprovers.Visible = True
                lblApprovers.Visible = True
                btnConvert.Enabled = False
                If btnApprove.Visible Then
                    cboApprovers.Enabled = False
                    lblApprovers.Enabled = False
                End If
            Else
                ' With approvals off, the approver controls and btnConvert are left exactly as
                ' they were.
                Exit Sub
            End If

            ' This converted total is only tested against zero below. The group query itself uses
            ' nudTotal without the exchange rate.
            Dim decTotalAmount As Decimal = 0
            If nudExchange.Visible Then
                decTotalAmount = nudTotal.Value * nudExchange.Value
            Else
                decTotalAmount = nudTotal.Value
            End If

            ' The previous choice must be captured here, because rebinding DataSource below
            ' replaces the list and resets the selection. When not adjusting, the first row of
            ' flxApprovers takes precedence over the combo text.
            If cboApprovers.Items.Count > 0 AndAlso cboApprovers.SelectedIndex <> -1 AndAlso Not blnAdjusting Then
                If flxApprovers.Rows.Count > 1 Then
                    strLastApprover = flxApprovers.Item(1, "strGroupName")
                Else
                    strLastApprover = cboApprovers.Text
                End If
            ElseIf cboApprovers.Items.Count > 0 AndAlso cboApprovers.SelectedIndex <> -1 AndAlso blnAdjusting Then
                strLastApprover = cboApprovers.Text
            End If

            ' A zero total leaves the current list and selection untouched.
            If decTotalAmount <> 0 Then
                ' The limits are compared against the absolute total. For example, -1500 becomes
                ' 1500, and the query then keeps groups with docLimitIncFrom < 1500 and
                ' docLimitIncTo > 1500, so a group whose lower limit is exactly 1500 is excluded.
                Dim decAbsTotal As Decimal = nudTotal.Value
                If decAbsTotal < 0 Then
                    decAbsTotal = decAbsTotal * -1
                End If
                ' Invariant culture keeps a dot as the decimal separator whatever the user's
                ' locale, so the numbers embedded in the SQL text parse correctly.
                Dim dtFilledData As DataTable = ClPOApprovers.GetDBRecordsasDataset("SELECT * from tblPQApprovalsGroup where bitInactive=0 and docLimitIncFrom < " & decAbsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & vbTab & "and  docLimitIncTo > " & decAbsTotal.ToString(System.Globalization.CultureInfo.InvariantCulture) & " and intApproverType = " & ClPOApprovers.ApproverType.CreditRequest)
                cboApprovers.DataSource = dtFilledData
                cboApprovers.DisplayMember = "strGroupName"
                cboApprovers.ValueMember = "ID"
                ' The selection is cleared first, so if no group qualifies the combo ends with
                ' nothing selected.
                cboApprovers.SelectedIndex = -1

                ' Precedence is the first group when there is no remembered approver, then the
                ' remembered group if still listed, then the first group as a fallback.
                If dtFilledData.Rows.Count > 0 Then
                    If String.IsNullOrWhiteSpace(strLastApprover) Then
                        cboApprovers.SelectedIndex = cboApprovers.FindStringExact(dtFilledData.Rows(0)("strGroupName"))
                    ElseIf cboApprovers.FindStringExact(strLastApprover) >= 0 Then
                        cboApprovers.SelectedIndex = cboApprovers.FindStringExact(strLastApprover)
                    Else
                        cboApprovers.SelectedIndex = cboApprovers.FindStringExact(dtFilledData.Rows(0)("strGroupName"))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the approval records for a credit document inside one transaction on a new document.
    ''' On adjustment it rewrites them only when the group has changed. The creating user's tracking
    ''' row is stored as Approved and every other member's row gets numStatus. After commit it can
    ''' notify approvers, and errors roll back and are rethrown to the caller.
    ''' </summary>
    Private Sub InsertOrUpdateApprovers(strDocNumber As String, numStatus As Integer, Optional isRequireToSendNotification As Boolean = False, Optional isAdjust As Boolean = False)
        'Will enter the approver for the credit note
        If Not cn.State = ConnectionState.Open Then cn.Open()
        ' The group is read before the transaction starts. With nothing selected, SelectedValue is
        ' Nothing and converts to 0.
        Dim intGroupID As Integer = cboApprovers.SelectedValue
        Dim ctx As SqlClient.SqlTransaction = cn.BeginTransaction("SampleTransaction")
        Try
            If Not isAdjust Then
                Dim dtApprovers As New DataTable
                ' A new document's header row always starts with approval status 0.
                Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblOrdersDoc_CNApprovals (strOrdDocID,numCNApprovalStatus,intGroupId) VALUES (@SqlDocNumber,0,@SqlGroupId)", cn, ctx)
                cmd.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                cmd.Parameters.AddWithValue("@SqlGroupId", intGroupID)
                cmd.ExecuteNonQuery()

                Dim cmdGetUsers As New SqlClient.SqlCommand("SELECT * from tblApprovalsDocLimit WHERE intApproverGroupId = @SqlGRoupId", cn, ctx)
                cmdGetUsers.Parameters.AddWithValue("@SqlGRoupId", intGroupID)
                Using sda2 As New SqlClient.SqlDataAdapter(cmdGetUsers)
                    sda2.Fill(dtApprovers)
                End Using

                ' A group with no users still gets its header row committed, just without tracking
                ' rows.
                If dtApprovers.Rows.Count <> 0 Then
                    Dim lstUsers As New List(Of String)
                    For intIndx As Integer = 0 To dtApprovers.Rows.Count - 1
                        lstUsers.Add(dtApprovers.Rows(intIndx)("strUserName"))
                    Next
                    ' The notice appears only when the current user belongs to a group of more
                    ' than one member. A single-member group is approved silently.
                    If lstUsers.Any(Function(x) x = mSystemVariables.PL_oCurrentUser.UserName) AndAlso dtApprovers.Rows.Count > 1 Then
                        MessageBox.Show("This Document has Automatically been approved by " & mSystemVariables.PL_oCurrentUser.UserName & ". The other Users of this Group still need to Approve this Document.", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    ' strDocStatus is added only to carry each user's status text in the
                    ' notification table. It is never written to the database.
                    dtApprovers.Columns.Add("strDocStatus", GetType(String))
                    For intIndx As Integer = 0 To dtApprovers.Rows.Count - 1
                        Dim cmdAddApproverDtls As New SqlClient.SqlCommand("INSERT INTO tblCNApprovalsUserTracking (strOrdDocID,intGroupId,strUserName,intApprovalStatus,rowUpdated) VALUES (@SqlDocNumber,@SqlGroupId,@SqlUserName,@SqlStatus,@SqlDate)", cn, ctx)
                        cmdAddApproverDtls.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                        cmdAddApproverDtls.Parameters.AddWithValue("@SqlGroupId", intGroupID)
                        cmdAddApproverDtls.Parameters.AddWithValue("@SqlUserName", dtApprovers.Rows(intIndx)("strUserName"))
                        ' IIf evaluates both branches, but only the user-name test decides which
                        ' status is stored.
                        cmdAddApproverDtls.Parameters.AddWithValue("@SqlStatus", IIf(dtApprovers.Rows(intIndx)("strUserName") = mSystemVariables.PL_oCurrentUser.UserName, ClPOApprovers.PQUserApprovalStatus.Approved, numStatus))
                        cmdAddApproverDtls.Parameters.AddWithValue("@SqlDate", Date.Now())
                        cmdAddApproverDtls.ExecuteNonQuery()
                        ' numStatus is parsed back into the enum so its name can be shown.
                        ' Enum.Parse accepts the numeric string, and an undefined number simply
                        ' prints as that number.
                        Dim POStatus As ClPOApprovers.PQUserApprovalStatus = CType([Enum].Parse(GetType(ClPOApprovers.PQUserApprovalStatus), Convert.ToInt32(numStatus)), ClPOApprovers.PQUserApprovalStatus)
                        dtApprovers.Rows(intIndx)("strDocStatus") = IIf(dtApprovers.Rows(intIndx)("strUserName") = mSystemVariables.PL_oCurrentUser.UserName, ClPOApprovers.PQUserApprovalStatus.Approved, POStatus.ToString())
                    Next
                End If
                ' The commit happens before the notification lookups, which run on
                ' mSystemVariables.cn outside the transaction.
                ctx.Commit()
                If isRequireToSendNotification Then
                    ' intNotificationOrder decides the routing: 1 sends to every group member at
                    ' once using dtApprovers, and any other value goes through the consecutive
                    ' path.
                    Dim userTrackabrete As New SqlClient.SqlCommand("SELECT intNotificationOrder FROM tblPQApprovalsGroup WHERE ID=@SqlGroupId", mSystemVariables.cn)
                    userTrackabrete.Parameters.AddWithValue("@SqlGroupId", intGroupID)
                    Dim intApprovalOrder As Integer = CType(userTrackabrete.ExecuteScalar(), Integer)
                    dtApprovers.Columns.Add("strCNCreatedUName", GetType(String))
                    dtApprovers.Columns.Add("strCustomerNumber", GetType(String))
                    dtApprovers.Columns.Add("strCustomerName", GetType(String))
                    Dim cmdGetCreator As New SqlClient.SqlCommand("SELECT strUserName ,tblOrderDoc.strCustName AS 'strCustomerNumber' ,tblCustomers.strCustDesc AS 'strCustomerName' FROM tblOrderDoc JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName WHERE strOrdDocID = @SqlDocNumber", mSystemVariables.cn)
                    cmdGetCreator.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)

                    Dim tempCreatedBy As String = String.Empty
                    Dim tempCustomerNumber As String = String.Empty
                    Dim tempCusotmerName As String = String.Empty
                    Dim creatorDetails As New DataTable
                    Using sda3 As New SqlClient.SqlDataAdapter(cmdGetCreator)
                        sda3.Fill(creatorDetails)
                    End Using

                    ' Creator and customer details are used only when exactly one order row
                    ' matches. Otherwise every approver row carries empty strings.
                    If Not IsNothing(creatorDetails) AndAlso creatorDetails.Rows.Count = 1 Then
                        tempCreatedBy = creatorDetails.Rows(0)("strUserName").ToString()
                        tempCustomerNumber = creatorDetails.Rows(0)("strCustomerNumber").ToString()
                        tempCusotmerName = creatorDetails.Rows(0)("strCustomerName").ToString()
                    End If

                    For intIndx As Integer = 0 To dtApprovers.Rows.Count - 1
                        dtApprovers.Rows(intIndx)("strCNCreatedUName") = tempCreatedBy
                        dtApprovers.Rows(intIndx)("strCustomerNumber") = tempCustomerNumber
                        dtApprovers.Rows(intIndx)("strCustomerName") = tempCusotmerName
                    Next

                    If intApprovalOrder = 1 Then
                        SendNotificatioToPOApprover(dtApprovers, True)
                    Else
                        SendConsecutiveNotificationToApprover(strDocNumber, intGroupID)
                    End If
                End If
            Else
                ' The adjustment path works from the existing header row for this document instead
                ' of inserting a new one.
                Dim cmdCheckIfExists As New SqlClient.SqlCommand("SELECT * FROM tblOrdersDoc_CNApprovals WHERE strOrdDocID=@SqlDocNumber", mSystemVariables.cn, ctx)
                cmdCheckIfExists.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                Using sda As New SqlClient.SqlDataAdapter(cmdCheckIfExists)
                    Using tmpDT As New DataTable
                        sda.Fill(tmpDT)
                        ' Only a single existing header is handled. With no row or several rows
                        ' nothing is written, and the transaction is neither committed nor rolled
                        ' back here.
                        If tmpDT.Rows.Count = 1 Then
                            If CInt(tmpDT.Rows(0)("intGroupId")) <> intGroupID Then
                                'Don't change the status Cause it is still pending
                                Dim cmdUpdate As New SqlClient.SqlCommand("UPDATE tblOrdersDoc_CNApprovals set intGroupId=@SqlGroupId where strOrdDocID=@SqlDocNumber", mSystemVariables.cn, ctx)
                                cmdUpdate.Parameters.AddWithValue("@SqlGroupId", intGroupID)
                                cmdUpdate.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                                cmdUpdate.ExecuteNonQuery()
                                ' Tracking rows are deleted by the old group id taken from the
                                ' header just read, so only the replaced group's approvals are
                                ' removed.
                                Dim cmd1 As New SqlClient.SqlCommand("DELETE FROM tblCNApprovalsUserTracking where strOrdDocID=@SqlDocNumber AND intGroupId=@SqlGroupId", mSystemVariables.cn, ctx)
                                cmd1.Parameters.AddWithValue("@SqlGroupId", CInt(tmpDT.Rows(0)("intGroupId")))
                                cmd1.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                                cmd1.ExecuteNonQuery()
                                Dim dtApprovers As New DataTable
                                Dim cmdGetUsers As New SqlClient.SqlCommand("SELECT * from tblApprovalsDocLimit WHERE intApproverGroupId = @SqlGRoupId", mSystemVariables.cn, ctx)
                                cmdGetUsers.Parameters.AddWithValue("@SqlGRoupId", intGroupID)
                                Using sda2 As New SqlClient.SqlDataAdapter(cmdGetUsers)
                                    sda2.Fill(dtApprovers)
                                End Using
                                'Pop up Message Information the user has automatically approved the document.
                                Dim lstUsers As New List(Of String)
                                For intIndx As Integer = 0 To dtApprovers.Rows.Count - 1
                                    lstUsers.Add(dtApprovers.Rows(intIndx)("strUserName"))
                                Next
                                If lstUsers.Any(Function(x) x = mSystemVariables.PL_oCurrentUser.UserName) AndAlso dtApprovers.Rows.Count > 1 Then
                                    MessageBox.Show("This Document has Automatically been approved by " & mSystemVariables.PL_oCurrentUser.UserName & ". The other Users of this Group still need to Approve this Document.", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                                dtApprovers.Columns.Add("strDocStatus", GetType(String))
                                For intIndx As Integer = 0 To dtApprovers.Rows.Count - 1
                                    Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblCNApprovalsUserTracking (strOrdDocID,intGroupId,strUserName,intApprovalStatus,rowUpdated) VALUES (@SqlDocNumber,@SqlGroupId,@SqlUserName,@SqlStatus,@SqlDate)", mSystemVariables.cn, ctx)
                                    cmd.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
                                    cmd.Parameters.AddWithValue("@SqlGroupId", intGroupID)
                                    cmd.Parameters.AddWithValue("@SqlUserName", dtApprovers.Rows(intIndx)("strUserName"))
                                    cmd.Parameters.AddWithValue("@SqlStatus", IIf(dtApprovers.Rows(intIndx)("strUserName") = mSystemVariables.PL_oCurrentUser.UserName, ClPOApprovers.PQUserApprovalStatus.Approved, numStatus))
                                    cmd.Parameters.AddWithValue("@SqlDate", Date.Now())
                                    cmd.ExecuteNonQuery()
                                    Dim POStatus As ClPOApprovers.PQUserApprovalStatus = CType([Enum].Parse(GetType(ClPOApprovers.PQUserApprovalStatus), Convert.ToInt32(numStatus)), ClPOApprovers.PQUserApprovalStatus)
                                    dtApprovers.Rows(intIndx)("strDocStatus") = IIf(dtApprovers.Rows(intIndx)("strUserName") = mSystemVariables.PL_oCurrentUser.UserName, ClPOApprovers.PQUserApprovalStatus.Approved, POStatus.ToString())
                                Next
                                ctx.Commit()
                                If isRequireToSendNotification Then
                                    Dim userTrackabrete As New SqlClient.SqlCommand("SELECT intNotificationOrder FROM tblPQApprovalsGroup WHERE ID=@SqlGroupId", mSystemVariables.cn)
                                    userTrackabrete.Parameters.AddWithValue("@SqlGroupId", intGroupID)
                                    Dim intApprovalOrder As Integer = CType(userTrackabrete.ExecuteScalar(), Integer)
                                    dtApprovers.Columns.Add("strCNCreatedUName", GetType(String))
                                    dtApprovers.Columns.Add("strCustomerNumber", GetType(String))
                                    dtApprovers.Columns.Add("strCustomerName", GetType(String))
                                    Dim cmdGetCreator As New SqlClient.SqlCommand("SELECT strUserName ,tblOrderDoc.strCustName AS 'strCustomerNumber' ,tblCustomers.strCustDesc AS 'strCustomerName' FROM tblOrderDoc JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName WHERE strOrdDocID = @SqlDocNumber", mSystemVariables.cn)
                                    cmdGetCreator.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)

                                    Dim tempCreatedBy As String = String.Empty
                                    Dim tempCustomerNumber As String = String.Empty
                                    Dim tempCusotmerName As String = String.Empty
                                    Dim creatorDetails As New DataTable
                                    Using sda3 As New SqlClient.SqlDataAdapter(cmdGetCreator)
                                        sda3.Fill(creatorDetails)
                                    End Using

                                    If Not IsNothing(creatorDetails) AndAlso creatorDetails.Rows.Count = 1 Then
                                        tempCreatedBy = creatorDetails.Rows(0)("strUserName").ToString()
                                        tempCustomerNumber = creatorDetails.Rows(0)("strCustomerNumber").ToString()
                                        tempCusotmerName = creatorDetails.Rows(0)("strCustomerName").ToString()
                                    End If

                                    For intIndx As Integer = 0 To dtApprovers.Rows.Count - 1
                                        dtApprovers.Rows(intIndx)("strCNCreatedUName") = tempCreatedBy
                                        dtApprovers.Rows(intIndx)("strCustomerNumber") = tempCustomerNumber
                                        dtApprovers.Rows(intIndx)("strCustomerName") = tempCusotmerName
                                    Next
                                    If intApprovalOrder = 1 Then
                                        SendNotificatioToPOApprover(dtApprovers, True)
                                    Else
                                        SendConsecutiveNotificationToApprover(strDocNumber, intGroupID)
                                    End If
                                End If
                            Else
                                ' When the group has not changed, disposing the uncommitted
                                ' transaction discards it, so nothing is written and the pending
                                ' status stays as it was.
                                ctx.Dispose()
                            End If
                        End If
                    End Using
                End Using
            End If
        Catch ex As Exception
            ' Rollback can itself fail, for example when the error came from notification code
            ' after Commit. That failure is swallowed so the original exception reaches the
            ' caller.
            Try
                ctx.Rollback()
            Catch ex2 As Exception
                'Do not throw a new exception, as the exception is due to transaction being rollbacked.
            End Try
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        Finally
            ' The connection is closed on every exit, so the next call relies on the open check at
            ' the start of the method.
            If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
        End Try

    End Sub

#End Region

End Class
End Namespace
