Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments

    ''' <summary>New clears the form (asking first about unrecorded lines) for the next document.</summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm(False, False, True)
    End Sub

    ''' <summary>
    ''' With requisition approvals in use, lists the requisition approvers (ClPOApprovers'
    ''' Inventory approver type) whose document limit covers the requisition's total, keeping the
    ''' one chosen while it is still among them.
    ''' </summary>
    Private Sub CheckTheApprovers()
        If Not blnUsingIRApprovals OrElse AdjustmentType <> mEnums.PL_AdjustmentDocType.InternalRequisition Then Exit Sub
        Dim strChosen As String = If(cboApprovers.SelectedIndex >= 0, CStr(cboApprovers.SelectedItem), strLastApprover)
        cboApprovers.Items.Clear()
        For Each dr As DataRow In GetLimitsIR.DsGetAllIRApproversforGridBind().Rows
            If Val(dr("DocLimitIncl")) >= nudTotal.Value Then cboApprovers.Items.Add(CStr(dr("strUserName")))
        Next
        If Not String.IsNullOrEmpty(strChosen) Then cboApprovers.SelectedIndex = cboApprovers.FindStringExact(strChosen)
    End Sub

    ''' <summary>
    ''' The current user approves the requisition when the requisition's total is within the user's
    ''' requisition limit: the approval is kept in tblIRApprovalTracking as ClPOApprovers reads it
    ''' back ("Approved").
    ''' </summary>
    Private Sub ButtonApproveClicked(ByVal strCurrentDocNumber As String)
        Dim decLimit As Decimal = GetLimitsIR.GetApproverDocLimit(PL_oCurrentUser.UserName, ClPOApprovers.ApproverType.Inventory)
        If nudTotal.Value > decLimit Then
            MessageBox.Show("Your approval limit (" & decLimit.ToString("N2") & ") is below this requisition's total.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        SaveIRApprovalTracking(strCurrentDocNumber, "Approved", False)
    End Sub

    ''' <summary>
    ''' Declines the requisition: the reason code is kept in tblIRApprovalTracking and the
    ''' requisition is cleared, as a declined purchase requisition is.
    ''' </summary>
    Private Sub DeclineTrackingDatarecord(ByVal strCurrentDocNumber As String, ByVal strReasonCode As String)
        SaveIRApprovalTracking(strCurrentDocNumber, strReasonCode, True)
    End Sub

    Private Sub SaveIRApprovalTracking(ByVal strDocNumber As String, ByVal strStatus As String, ByVal blnClear As Boolean)
        Dim tr As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tr = cn.BeginTransaction
            Dim cmd As New SqlCommand("INSERT INTO tblIRApprovalTracking (strDeclineReasonCodeText, strReqInvDocID, strApproverUsername) VALUES (@SQStatus, @SQDocID, @SQUser)", cn, tr)
            cmd.Parameters.AddWithValue("@SQStatus", strStatus)
            cmd.Parameters.AddWithValue("@SQDocID", strDocNumber)
            cmd.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmd.ExecuteNonQuery()
            If blnClear Then
                Dim cmdClear As New SqlCommand("UPDATE tblInvIntReqDoc SET bitCleared = 1 WHERE strInvIntReqDocID = @SQDocID", cn, tr)
                cmdClear.Parameters.AddWithValue("@SQDocID", strDocNumber)
                cmdClear.ExecuteNonQuery()
            End If
            tr.Commit()
        Catch ex As Exception
            Try
                If tr IsNot Nothing Then tr.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' As frmJournalEntry's: True when the recorded adjustment's journal may take centre
    ''' allocations, after removing (on the user's yes) those on accounts that no longer allow
    ''' them; False when the user declines or on an error.
    ''' </summary>
    Private Function AllowProfitCenterAlloc(ByVal DocumentNumber As String) As Boolean
        Dim tr As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tr = cn.BeginTransaction
            Dim cmd As New SqlCommand("SELECT lngJourID, dteJournalDate FROM tblInvAdjDoc WHERE strAdjDocID = @SQDocID", cn, tr)
            cmd.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            Dim lngJourID As Long = 0
            Dim dteJournal As Date = Nothing
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    lngJourID = CLng(dr(0))
                    dteJournal = CDate(dr(1))
                End While
            End Using
            Dim strLY As String
            If dteJournal >= mSysVariables.dteCurrentYearBegan Then
                strLY = ""
            ElseIf dteJournal >= mSysVariables.dteLYStarted Then
                strLY = "LY"
            Else
                tr.Commit()
                Return True
            End If
            Dim cmdCheck As New SqlCommand("SELECT DISTINCT a.intGLNumber, b.strDesc FROM tblCenterEnt" & strLY & " AS c INNER JOIN tblJournalEnt" & strLY & " AS a ON c.lngJourID = a.lngJourID AND c.intLineNum = a.intLineNum INNER JOIN " &
                                           "tblAccounts" & strLY & " AS b ON a.intGLNumber = b.intGLNumber WHERE c.lngJourID = @SQJournal AND a.intGLNumber IN (SELECT intGLNumber FROM tblAccounts" & strLY & " WHERE bitAllowCenters = 0 AND intAccType <> 3)", cn, tr)
            cmdCheck.Parameters.AddWithValue("@SQJournal", lngJourID)
            Dim strBroken As String = ""
            Using dr As SqlDataReader = cmdCheck.ExecuteReader
                While dr.Read
                    strBroken &= dr(0) & " - " & dr(1) & vbNewLine
                End While
            End Using
            If strBroken.Length > 0 Then
                If MessageBox.Show("Profit Center Allocations have been Deactivated for the following Accounts. If you proceed, all " &
                                   "Profit Center Allocations will be removed from the Transaction, and need to be reassigned." & vbNewLine & vbNewLine & strBroken,
                                   Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
                    tr.Rollback()
                    Return False
                End If
                Dim cmdDelete As New SqlCommand("DELETE FROM tblCenterEnt" & strLY & " WHERE lngJourID = @SQJournal", cn, tr)
                cmdDelete.Parameters.AddWithValue("@SQJournal", lngJourID)
                cmdDelete.ExecuteNonQuery()
            End If
            tr.Commit()
            Return True
        Catch ex As Exception
            Try
                If tr IsNot Nothing Then tr.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            cn.Close()
        End Try
    End Function

End Class
End Namespace
