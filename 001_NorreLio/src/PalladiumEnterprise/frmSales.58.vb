Option Explicit On

Imports C1.C1Report
Imports C1.C1Excel
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Data
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports C1.Win.C1Schedule
Imports C1.Win.C1FlexGrid
Imports FileHelperExcel
Imports Palladium.Controls
Imports Palladium.Models
Imports Palladium.Views
Imports Palladium.ViewModels
Imports RennoLia.Data
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Viewer.Win
Imports Microsoft.Win32
Imports RennoLia.Models
Imports PalBusLibrary
Imports Palladium
Imports NorreLio.Entities
Imports NorreLio.DAL
Imports NorreLio.UI
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ' Convert SO Document To Invoice

    'Credit Note Related Fields-----------------------------
    Public GetLimitsPO As New ClPOApprovers
    Public frmPODocsApproval As FrmPODocsAwaitingApproval
    Dim strDeclineReasonCode As String
    Dim strDeclineReasonDesc As String

    'Credit Note Related Fields----------------------------->

    'Credit Note Related Functions

    Private Function GetUsersToWhomSendNotification(strCurrentDocNumber As String, intGroupId As Integer, intPriority As Integer, intLastPriority As Integer, intDocStatus As Integer) As System.Data.DataTable
        Dim dbconnected As Boolean = False
        If cn.State <> ConnectionState.Open Then
            cn.Open()
            dbconnected = True
        End If
        Dim strNextUserName As String = String.Empty
        ' see if next record exists
        If intPriority <> intLastPriority Then
            Dim secondcmd As New SqlCommand("Select strUserName FROM tblApprovalsDocLimit WHERE intApproverGroupId = @SQLGroupID And priorityLevel = @SQLPriority", cn)
            secondcmd.Parameters.AddWithValue("@SQLGroupID", intGroupId)
            secondcmd.Parameters.AddWithValue("@SQLPriority", intPriority + 1)
            strNextUserName = secondcmd.ExecuteScalar
        End If

        Dim dtUserNames As New System.Data.DataTable

        dtUserNames.Columns.Add("strEmail", GetType(String))
        dtUserNames.Columns.Add("strCellNumber", GetType(String))
        dtUserNames.Columns.Add("strPreferredNotification", GetType(String))
        dtUserNames.Columns.Add("strDocNumber", GetType(String))
        dtUserNames.Columns.Add("dteCreatedDateTime", GetType(DateTime))
        dtUserNames.Columns.Add("strCreatedUserName", GetType(String))
        dtUserNames.Columns.Add("decDocTotal", GetType(Decimal))
        dtUserNames.Columns.Add("strApprovedUserName", GetType(String))
        dtUserNames.Columns.Add("dteApprovedDateTime", GetType(DateTime))
        dtUserNames.Columns.Add("strNextUserName", GetType(String))
        dtUserNames.Columns.Add("strCustNumber", GetType(String))
        dtUserNames.Columns.Add("strCustName", GetType(String))
        If intDocStatus = 2 Then
            dtUserNames.Columns.Add("strDeclineReasonCode", GetType(String))
            dtUserNames.Columns.Add("strDeclineReasonDesc", GetType(String))
        End If

        Dim thirdcmd As New SqlCommand("Select tblOrderDoc.dteSystemDate , tblOrderDoc.strUserName, tblOrderDoc.decTotal, tblUsers.strEmail, tblUsers.strCellNumber, tblOrderDoc.strCustName As strCustNumber , tblCustomers.strCustDesc As strCustName FROM tblOrderDoc LEFT JOIN tblUsers On tblOrderDoc.strUserName = tblUsers.strUserName INNER JOIN tblCustomers On tblOrderDoc.strCustName = tblCustomers.strCustName WHERE tblOrderDoc.strOrdDocID = @SQLDocID", cn)
        thirdcmd.Parameters.AddWithValue("@SQLDocID", strCurrentDocNumber)
        Dim dtrecord As New System.Data.DataTable
        Using da As New SqlDataAdapter(thirdcmd)
            da.Fill(dtrecord)
        End Using
        Dim CurrentUserrow As Global.System.Data.DataRow = dtUserNames.NewRow()
        CurrentUserrow.Item("strEmail") = IIf(IsDBNull(dtrecord.Rows(0).Item("strEmail")), String.Empty, dtrecord.Rows(0).Item("strEmail").ToString())
        CurrentUserrow.Item("strCellNumber") = IIf(IsDBNull(dtrecord.Rows(0).Item("strCellNumber")), String.Empty, dtrecord.Rows(0).Item("strCellNumber").ToString())
        CurrentUserrow.Item("strPreferredNotification") = String.Empty
        CurrentUserrow.Item("strDocNumber") = strCurrentDocNumber
        CurrentUserrow.Item("dteCreatedDateTime") = Convert.ToDateTime(dtrecord.Rows(0).Item("dteSystemDate").ToString())
        CurrentUserrow.Item("strCreatedUserName") = dtrecord.Rows(0).Item("strUserName").ToString()
        CurrentUserrow.Item("decDocTotal") = Convert.ToDecimal(dtrecord.Rows(0).Item("decTotal").ToString())
        CurrentUserrow.Item("strApprovedUserName") = PL_oCurrentUser.UserName
        CurrentUserrow.Item("dteApprovedDateTime") = Date.Now
        CurrentUserrow.Item("strNextUserName") = strNextUserName
        CurrentUserrow.Item("strCustNumber") = dtrecord.Rows(0).Item("strCustNumber").ToString()
        CurrentUserrow.Item("strCustName") = dtrecord.Rows(0).Item("strCustName").ToString()
        If intDocStatus = 2 Then
            CurrentUserrow.Item("strDeclineReasonCode") = strDeclineReasonCode
            CurrentUserrow.Item("strDeclineReasonDesc") = strDeclineReasonDesc
        End If
        dtUserNames.Rows.Add(CurrentUserrow)
        If intPriority = 1 Then
            If dbconnected Then
                cn.Close()
            End If
            Return dtUserNames
        Else
            Dim dttable As New System.Data.DataTable
            ' get GMs email to whom notification would be send
            thirdcmd = New SqlCommand("Select dteSystemDate , strUsername, decTotal, ISNULL(( SELECT PreferredNotification FROM tblApprovalsDocLimit WHERE intApproverGroupId = @SQLGroupID And priorityLevel = @SQLPriority), '') AS strPreferredNotification ,( SELECT tblUsers.strEmail FROM tblApprovalsDocLimit JOIN tblUsers ON tblApprovalsDocLimit.strUserName = tblUsers.strUserName WHERE intApproverGroupId = @SQLGroupID AND priorityLevel = @SQLPriority ) AS strEmail ,( SELECT tblUsers.strCellNumber FROM tblApprovalsDocLimit JOIN tblUsers ON tblApprovalsDocLimit.strUserName = tblUsers.strUserName WHERE intApproverGroupId = @SQLGroupID AND priorityLevel = @SQLPriority ) AS strCellNumber ,tblOrderDoc.strCustName AS strCustNumber ,tblCustomers.strCustDesc AS strCustName FROM tblOrderDoc INNER JOIN tblCustomers ON tblOrderDoc.strCustName = tblCustomers.strCustName WHERE strOrdDocID = @SQLDocID", cn)
            thirdcmd.Parameters.AddWithValue("@SQLDocID", strCurrentDocNumber)
            thirdcmd.Parameters.AddWithValue("@SQLGroupID", intGroupId)
            thirdcmd.Parameters.AddWithValue("@SQLPriority", intPriority - 1)
            Using da As New SqlDataAdapter(thirdcmd)
                da.Fill(dttable)
            End Using
            Dim CurrentEmailRow As Global.System.Data.DataRow = dtUserNames.NewRow()
            CurrentEmailRow.Item("strEmail") = IIf(IsDBNull(dttable.Rows(0).Item("strEmail")), String.Empty, dttable.Rows(0).Item("strEmail").ToString())
            CurrentEmailRow.Item("strCellNumber") = IIf(IsDBNull(dttable.Rows(0).Item("strCellNumber")), String.Empty, dttable.Rows(0).Item("strCellNumber").ToString())
            CurrentEmailRow.Item("strPreferredNotification") = IIf(dttable.Rows(0).Item("strPreferredNotification").ToString().ToLower = "none", "EMAIL", dttable.Rows(0).Item("strPreferredNotification".ToString()))
            CurrentEmailRow.Item("strDocNumber") = strCurrentDocNumber
            CurrentEmailRow.Item("dteCreatedDateTime") = Convert.ToDateTime(dttable.Rows(0).Item("dteSystemDate").ToString())
            CurrentEmailRow.Item("strCreatedUserName") = dttable.Rows(0).Item("strUserName").ToString()
            CurrentEmailRow.Item("decDocTotal") = Convert.ToDecimal(dttable.Rows(0).Item("decTotal").ToString())
            CurrentEmailRow.Item("strApprovedUserName") = PL_oCurrentUser.UserName
            CurrentEmailRow.Item("dteApprovedDateTime") = Date.Now
            CurrentEmailRow.Item("strNextUserName") = strNextUserName
            CurrentEmailRow.Item("strCustNumber") = dttable.Rows(0).Item("strCustNumber").ToString()
            CurrentEmailRow.Item("strCustName") = dttable.Rows(0).Item("strCustName").ToString()
            If intDocStatus = 2 Then
                CurrentEmailRow.Item("strDeclineReasonCode") = strDeclineReasonCode
                CurrentEmailRow.Item("strDeclineReasonDesc") = strDeclineReasonDesc
            End If

            dtUserNames.Rows.Add(CurrentEmailRow)

            If dbconnected Then
                cn.Close()
            End If

            Return dtUserNames
        End If
    End Function

    Private Sub UpdateApproverStatus(strDocNumber As String, intGroupId As Integer, intStatus As Integer, strStatusUpdateBy As String, Optional ByVal transaction As SqlTransaction = Nothing)
        Dim command As New SqlCommand
        If cn.State <> ConnectionState.Open Then
            cn.Open()
        End If
        Try
            Dim secondcmd As New SqlCommand("SELECT intGroupId FROM tblOrdersDoc_CNApprovals WHERE strOrdDocID=@SqlDocNumber", cn)
            If Not IsNothing(transaction) Then
                secondcmd.Transaction = transaction
            End If
            secondcmd.Parameters.AddWithValue("@SqlDocNumber", txtDocNumber.Text)
            Dim intDocGroupId As Integer = secondcmd.ExecuteScalar

            ' Set Decline against Certain Document Number is currently Working Only for One Priority Credit Note
            ' We Will need to a different kind of Query for Credit note with multiple Priorities
            command.CommandText = "update tblCNApprovalsUserTracking Set intApprovalStatus=@SqlStatus, rowUpdated =@SqlDate where strOrdDocID=@SqlDocNumber And intApprovalStatus=0 And intGroupId=@SqlGroupId And strUserName=@SqlUserName"
            command.Connection = cn
            If Not IsNothing(transaction) Then
                command.Transaction = transaction
            End If
            command.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
            command.Parameters.AddWithValue("@SqlGroupId", intDocGroupId)
            command.Parameters.AddWithValue("@SqlStatus", intStatus)
            command.Parameters.AddWithValue("@SqlDate", Date.Now)
            command.Parameters.AddWithValue("@SqlUserName", strStatusUpdateBy)
            command.ExecuteNonQuery()
            If Not IsNothing(transaction) Then
                transaction.Save("UpdateUserStatus")
            End If
        Catch ex As Exception
            If Not IsNothing(transaction) Then
                transaction.Rollback()
            End If
            command.Dispose()

        Finally
            If IsNothing(transaction) Then
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            End If
        End Try

    End Sub

    Private Sub ApproveDocument(ByVal strCurrentDocNumber As String)

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Error New Form Instantiation because of active records
        mSystemVariables.TempBool = True

        Dim frmCopyToInvoice As New frmSales(frmSales.SalesType.CreditNote, False, False, False, "", "")

        frmCopyToInvoice.Show()
        frmCopyToInvoice.Visible = False
        Dim blnOK As Boolean = frmCopyToInvoice.ClearForm(False, True)
        If blnOK Then

            ' start convert quote to invoice
            frmCopyToInvoice.strExistingSoNumber = strCurrentDocNumber
            frmCopyToInvoice.blnSoToInvoice = True
            frmCopyToInvoice.LoadDocumentForConversion(strCurrentDocNumber, Nothing, frmSales.SalesType.Invoice)
            Try
                ' Save the invoice
                frmCopyToInvoice.blnRecordInProgress = True
                frmCopyToInvoice.btnRecord.Tag = "Record"
                frmCopyToInvoice.FileRecord(Nothing, Nothing, strCurrentDocNumber)

                ' If the record fails and error msg shown then se the flag and release the button
            Catch
            Finally
                frmCopyToInvoice.blnRecordInProgress = False
                frmCopyToInvoice.btnRecord.Tag = ""

            End Try

            frmCopyToInvoice.btnConvert.Enabled = False
            frmCopyToInvoice.Visible = True
            frmCopyToInvoice.TopMost = True

            frmCopyToInvoice.Cursor = System.Windows.Forms.Cursors.Default

            Me.Close()
            FrmPODocsAwaitingApproval.DocsView.DeleteRow(lastclicked)
            FrmPODocsAwaitingApproval.DocsView.RefreshData()
            ' Refresh and show Approval Document Gridview
            mSystemVariables.TempBool = False
            Dim objPDFA As New ClPODocsForPOApproval
            Dim dtPOApproval As New DataTable
            dtPOApproval = objPDFA.GetAllDocsForApproval(PL_oCurrentUser.UserName)

            FrmPODocsAwaitingApproval.grdPOApprovalDocs.DataSource = dtPOApproval
            dtPOApproval.Dispose()
        End If

    End Sub

    Private Sub SetApproversGridData(strDocNumber As String)
        Dim command As New SqlCommand
        Dim command2 As New SqlCommand
        Try
            If strDocNumber.StartsWith("CN") Then
                command.CommandText = "Select TOP 1 strCreditReqDocID from tblCNApprovalTracking where strNewCNDocID = @SqlDOCId"
                command.Connection = cn
                command.Parameters.AddWithValue("@SqlDOCId", strDocNumber)
                strDocNumber = command.ExecuteScalar
            End If
            Dim objApp As New ClPOApprovers
            Dim dtb As New DataTable
            command2.CommandText = "SELECT tblCNApprovalsUserTracking.ID ,tblPQApprovalsGroup.strGroupName ,tblUsers.strName AS strUserName ,tblCNApprovalsUserTracking.intApprovalStatus ,tblCNApprovalsUserTracking.rowUpdated ,( SELECT tblApprovalsDocLimit.PreferredNotification FROM tblApprovalsDocLimit WHERE intApproverGroupId = tblPQApprovalsGroup.ID AND tblApprovalsDocLimit.strUserName = tblCNApprovalsUserTracking.strUserName) AS 'Notification' FROM tblOrdersDoc_CNApprovals INNER JOIN tblPQApprovalsGroup ON tblPQApprovalsGroup.ID = tblOrdersDoc_CNApprovals.intGroupId INNER JOIN tblCNApprovalsUserTracking ON tblOrdersDoc_CNApprovals.strOrdDocID = tblCNApprovalsUserTracking.strOrdDocID INNER JOIN tblUsers ON tblCNApprovalsUserTracking.strUserName = tblUsers.strUserName WHERE tblOrdersDoc_CNApprovals.strOrdDocID = @SqlDocNumber"
            command2.Connection = cn
            command2.Parameters.AddWithValue("@SqlDocNumber", strDocNumber)
            Using da As New SqlDataAdapter(command2)
                da.Fill(dtb)
            End Using

            Dim ApproversCount As Integer = 0 ' This tracks Users Approvers count that didn't request for Notification


            flxApprovers.Rows.Count = 1
            For i = 0 To dtb.Rows.Count - 1
                flxApprovers.Rows.Add()

                Dim status As ClPOApprovers.PQUserApprovalStatus
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "intApprovalStatusId") = dtb.Rows(i)("ID")
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "strGroupName") = dtb.Rows(i)("strGroupName")
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "strApproverName") = dtb.Rows(i)("strUserName")

                status = CType([Enum].Parse(GetType(ClPOApprovers.PQUserApprovalStatus), Convert.ToInt32(dtb.Rows(i)("intApprovalStatus"))), ClPOApprovers.PQUserApprovalStatus)
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "strApprovalStatus") = status.ToString
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "dtRowUpdated") = dtb.Rows(i)("rowUpdated")
                'Notification status for Users
                flxApprovers.Item(flxApprovers.Rows.Count - 1, "strNotification") = dtb.Rows(i)("Notification")

                If dtb.Rows(i)("Notification").ToString() = "None" Then
                    flxApprovers.Rows(flxApprovers.Rows.Count - 1).AllowEditing = False
                End If
                If dtb.Rows(i)("Notification").ToString() <> "None" Then
                    flxApprovers.Item(flxApprovers.Rows.Count - 1, "strSendNotification") = "Notify"
                Else
                    flxApprovers.Rows(flxApprovers.Rows.Count - 1).AllowEditing = False
                    ApproversCount += 1
                End If

            Next i
            If flxApprovers.Rows.Count - 1 = ApproversCount Then
                flxApprovers.Cols(7).Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub nudExchange_VisibleChanged(sender As Object, e As EventArgs) Handles nudExchange.VisibleChanged

    End Sub

    Private Sub btnApprove_Click(sender As Object, e As EventArgs) Handles btnApprove.Click 'approve
        Try

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Me.Hide()

            btnApprove.Enabled = False
            btnDecline.Enabled = False
            ButtonApproveClicked(txtDocNumber.Text)
            If frmPODocsApproval IsNot Nothing Then
                frmPODocsApproval.BindIRPOData()
            End If

        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try



    End Sub

    Private Sub btnDecline_Click(sender As Object, e As EventArgs) Handles btnDecline.Click 'decline
        Try

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            btnDecline.Enabled = False
            btnApprove.Enabled = False
            Dim objCNStatus As New frmReasonCodeSelectorBasic

            ' Assign User
            objCNStatus.txtUser.Text = PL_oCurrentUser.strUserName
            Dim dtReasonCode As New DataTable
            dtReasonCode = GetLimitsPO.GetCreditNoteReasonCodes


            objCNStatus.cboAuthReason.DataSource = dtReasonCode
            objCNStatus.cboAuthReason.DisplayMember = "strCNReasonDesc"
            objCNStatus.cboAuthReason.ValueMember = "strCNReasonCode"
            objCNStatus.txtUser.Text = PL_oCurrentUser.UserName
            objCNStatus.txtUser.Visible = True
            If objCNStatus.cboAuthReason.SelectedIndex <> -1 Then
                objCNStatus.OK_Button.Enabled = True
            End If

            objCNStatus.StartPosition = FormStartPosition.CenterScreen
            Me.Cursor = System.Windows.Forms.Cursors.Default
            If objCNStatus.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                DeclineTrackingDatarecord(txtDocNumber.Text, objCNStatus.cboAuthReason.Text)

                Me.Cursor = System.Windows.Forms.Cursors.Default
                Me.Close()
            Else
                btnApprove.Enabled = True
                btnDecline.Enabled = True
                MyBase.Show()
            End If
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Dim objPDFA As New ClPODocsForPOApproval
            Dim dtPOApproval As New DataTable
            dtPOApproval = objPDFA.GetAllDocsForApproval(PL_oCurrentUser.UserName)
            FrmPODocsAwaitingApproval.grdPOApprovalDocs.DataSource = dtPOApproval
            dtPOApproval.Dispose()

            If frmPODocsApproval IsNot Nothing Then
                frmPODocsApproval.BindIRPOData()
            End If


        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

    Private Sub DeclineTrackingDatarecord(ByVal strCurrentDocNumber As String, strReasonCode As String)

        ' Error New Form Instantiation because of active records
        mSystemVariables.TempBool = True

        Dim command As SqlCommand
        Dim transaction As SqlTransaction = Nothing
        Dim blnCommitted As Boolean = False
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            transaction = cn.BeginTransaction
            UpdateApproverStatus(strCurrentDocNumber, cboApprovers.SelectedValue, 2, PL_oCurrentUser.UserName, transaction)

            Dim UpdateCmd As New SqlCommand("UPDATE tblOrderDoc SET bitCleared = 1 WHERE strOrdDocID = @SQDocID", cn, transaction)
            UpdateCmd.Parameters.AddWithValue("@SQDocID", strCurrentDocNumber)
            UpdateCmd.ExecuteNonQuery()
            ' sync allocations
            Dim objinv As New clInvAllocated
            objinv.SyncAllocated(transaction, False, 0, strCurrentDocNumber, Nothing, False)
            ' get open orders
            command = New SqlCommand("UPDATE tblCustomers SET decOpenOrders = ISNULL((SELECT SUM(ROUND((DTL.decLineTotExc / DTL.decQty) * DTL.decQtyRemaining, 2)) FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE HDR.strCustName = @SQCust1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0), decOpenOrdersF = ISNULL((SELECT SUM(ROUND((DTL.decLineTotExcF / DTL.decQty) * DTL.decQtyRemaining, 2)) FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID WHERE HDR.strCustName = @SQCust1 AND (HDR.bitCleared = 0) AND (HDR.intDocType = 1)), 0) WHERE strCustName = @SQCust2", cn, transaction)
            command.Parameters.AddWithValue("@SQCust1", txtCustNumber.Text)
            command.Parameters.AddWithValue("@SQCust2", txtCustNumber.Text)
            command.ExecuteNonQuery()

            command = New SqlCommand(" INSERT INTO tblCNApprovalTracking VALUES( @SQstrCreditReqDocID ,REPLACE(CONVERT(VARCHAR, @SQdteDateofApproval, 101), '/', '') + REPLACE(CONVERT(VARCHAR, @SQdteDateofApproval, 108), ':', '') ,@SQdecDocTotalIncl ,@SQstrDocCreatorUsername ,@SQstrApproverUsername ,@SQdteDocCreationDate ,@SQdteDateofApproval ,@SQstrDeclineReasonCodeText ,@SQblnShowStatus)", cn, transaction)
            command.Parameters.AddWithValue("@SQstrCreditReqDocID", strCurrentDocNumber)
            command.Parameters.AddWithValue("@SQdecDocTotalIncl", nudTotal.Value)
            command.Parameters.AddWithValue("@SQstrDocCreatorUsername", CreatorUser)
            command.Parameters.AddWithValue("@SQstrApproverUsername", PL_oCurrentUser.UserName)
            command.Parameters.AddWithValue("@SQdteDocCreationDate", dtpDocDate.Value)
            command.Parameters.AddWithValue("@SQdteDateofApproval", Now)
            command.Parameters.AddWithValue("@SQstrDeclineReasonCodeText", strReasonCode)
            command.Parameters.AddWithValue("@SQblnShowStatus", True)

            command.ExecuteNonQuery()

            ' Send Notifications:
            transaction.Commit()
            blnCommitted = True


            Dim scmd As New SqlCommand("SELECT priorityLevel FROM tblApprovalsDocLimit WHERE intApproverGroupId = @SQLGroupID AND strUserName = @SQLCurrentUser", cn)
            scmd.Parameters.AddWithValue("@SQLGroupID", cboApprovers.SelectedValue)
            scmd.Parameters.AddWithValue("@SQLCurrentUser", PL_oCurrentUser.UserName)
            Dim intPriority As Integer = scmd.ExecuteScalar
            Dim cnmd As New SqlCommand("SELECT strCNReasonDesc from tblCreditNoteReasons WHERE strCNReasonCode = @SQLReasonCode", cn)
            cnmd.Parameters.AddWithValue("@SQLReasonCode", strReasonCode)
            strDeclineReasonDesc = cnmd.ExecuteScalar
            strDeclineReasonCode = strReasonCode
            SendNotificationForResponse(GetUsersToWhomSendNotification(strCurrentDocNumber, cboApprovers.SelectedValue, intPriority, intPriority, 2), ClPOApprovers.PQUserApprovalStatus.Rejected.ToString())
        Catch ex As Exception
            Try
                If transaction IsNot Nothing Then
                    transaction.Rollback()
                End If
            Catch
            End Try

            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        If blnCommitted Then
            FrmPODocsAwaitingApproval.DocsView.DeleteRow(lastclicked)
        End If
        mSystemVariables.TempBool = False

    End Sub


End Class
End Namespace
