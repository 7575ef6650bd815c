Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs

    ''' <summary>
    ''' Records the job as the mirror of LoadJob, in one transaction: a new job under the next JB
    ''' number (tblLastIDs.lngJBNumber moves on to it), an adjusted open job in place (its lines are
    ''' written again); the header in tblManJob (status open), the bills in tblManJobByProd, the
    ''' operations in tblManJobOp and the components in tblManJobCompInv/Lab/Mach/Overhead; the
    ''' manufactured stock of its items is synced. Stock and ledger move later, when work in
    ''' progress is issued and the job is closed. The job is then loaded again (locked).
    ''' </summary>
    Private Sub ProcessJob()
        Dim trTrans As SqlTransaction = Nothing
        Try
            ' A partial reversal's own job (tblManJobReversed.strJBDocIDRev) is written nowhere in
            ' the code, so it is refused rather than recorded as an ordinary job.
            If blnReversal Then Throw New InvalidUserOperationException("Reversing a job is not available.")

            If cn.State <> ConnectionState.Open Then cn.Open()
            trTrans = cn.BeginTransaction

            If blnAdjust Then
                For Each strTable As String In New String() {"tblManJobByProd", "tblManJobOp", "tblManJobCompInv", "tblManJobCompLab", "tblManJobCompMach", "tblManJobCompOverhead"}
                    Dim cmdDel As New SqlCommand("DELETE FROM " & strTable & " WHERE strJBDocID = @SQJBDocID", cn, trTrans)
                    cmdDel.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                    cmdDel.ExecuteNonQuery()
                Next
                Dim cmdUpd As New SqlCommand("UPDATE tblManJob SET dteJournalDate = @SQJournalDate, dteRequired = @SQRequired, strReference = @SQReference, strCustName = @SQCustName, strWCCode = @SQWCCode, dteSystemDate = @SQSystemDate, strUserName = @SQUserName, dteRowUpdated = @SQSystemDate WHERE strJBDocID = @SQJBDocID", cn, trTrans)
                AddHeaderParameters(cmdUpd)
                cmdUpd.ExecuteNonQuery()
            Else
                Dim cmdNext As New SqlCommand("SELECT ISNULL(MAX(lngJBNumber), 0) + 1 FROM tblLastIDs", cn, trTrans)
                lngNextJobNumber = CLng(cmdNext.ExecuteScalar)
                txtDocNumber.Text = GetNextDocNumber()
                Dim cmdLast As New SqlCommand("UPDATE tblLastIDs SET lngJBNumber = @SQNumber", cn, trTrans)
                cmdLast.Parameters.AddWithValue("@SQNumber", lngNextJobNumber)
                cmdLast.ExecuteNonQuery()
                Dim cmdIns As New SqlCommand("INSERT INTO tblManJob (strJBDocID, dteJournalDate, dteRequired, strReference, strCustName, intType, strWCCode, dteSystemDate, strUserName, dteRowUpdated) VALUES (@SQJBDocID, @SQJournalDate, @SQRequired, @SQReference, @SQCustName, @SQType, @SQWCCode, @SQSystemDate, @SQUserName, @SQSystemDate)", cn, trTrans)
                AddHeaderParameters(cmdIns)
                cmdIns.Parameters.AddWithValue("@SQType", CInt(PL_JobStatus.Open))
                cmdIns.ExecuteNonQuery()
            End If

            For i As Integer = 1 To flxByProducts.Rows.Count - 1
                Dim cmd As New SqlCommand("INSERT INTO tblManJobByProd (strPartNumber, strJBDocID, strDesc, strLocation, decManQty, decQty, dteRevDate, strOrdDocID) VALUES (@SQPartNumber, @SQJBDocID, @SQDesc, @SQLocation, @SQManQty, @SQQty, @SQRevDate, @SQOrdDocID)", cn, trTrans)
                cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxByProducts(i, 1)))
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQDesc", CStr(flxByProducts(i, 2)))
                cmd.Parameters.AddWithValue("@SQLocation", CStr(flxByProducts(i, 4)))
                cmd.Parameters.AddWithValue("@SQManQty", CDec(flxByProducts(i, 8)))
                cmd.Parameters.AddWithValue("@SQQty", CDec(flxByProducts(i, 7)))
                cmd.Parameters.AddWithValue("@SQRevDate", If(IsDate(flxByProducts(i, 3)), CObj(CDate(flxByProducts(i, 3))), DBNull.Value))
                cmd.Parameters.AddWithValue("@SQOrdDocID", If(flxByProducts(i, 22) Is Nothing, CObj(DBNull.Value), CStr(flxByProducts(i, 22))))
                cmd.ExecuteNonQuery()
            Next

            For i As Integer = 1 To flxWorkCentres.Rows.Count - 1
                Dim cmd As New SqlCommand("INSERT INTO tblManJobOp (strWCCode, strNotes, strJBDocID) VALUES (@SQWCCode, @SQNotes, @SQJBDocID)", cn, trTrans)
                cmd.Parameters.AddWithValue("@SQWCCode", CStr(flxWorkCentres(i, 1)))
                cmd.Parameters.AddWithValue("@SQNotes", CStr(flxWorkCentres(i, 3)))
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.ExecuteNonQuery()
            Next

            For i As Integer = 1 To flxInventory.Rows.Count - 1
                Dim cmd As New SqlCommand("INSERT INTO tblManJobCompInv (intLineNo, strPartNumber, strDesc, strLocation, decManQty, decManAmount, strBOMNumber, strJBDocID, strWCCode, decQty, decPPUnit) VALUES (@SQLineNo, @SQPartNumber, @SQDesc, @SQLocation, @SQManQty, @SQManAmount, @SQBOMNumber, @SQJBDocID, @SQWCCode, @SQQty, @SQPPUnit)", cn, trTrans)
                cmd.Parameters.AddWithValue("@SQLineNo", i)
                cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxInventory(i, 2)))
                cmd.Parameters.AddWithValue("@SQDesc", CStr(flxInventory(i, 3)))
                cmd.Parameters.AddWithValue("@SQLocation", CStr(flxInventory(i, 4)))
                cmd.Parameters.AddWithValue("@SQManQty", CDec(flxInventory(i, 8)))
                cmd.Parameters.AddWithValue("@SQManAmount", CDec(flxInventory(i, 10)))
                cmd.Parameters.AddWithValue("@SQBOMNumber", CStr(flxInventory(i, 1)))
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQWCCode", CStr(flxInventory(i, 7)))
                cmd.Parameters.AddWithValue("@SQQty", CDec(flxInventory(i, 6)))
                cmd.Parameters.AddWithValue("@SQPPUnit", CDec(flxInventory(i, 11)))
                cmd.ExecuteNonQuery()
            Next

            InsertResourceLines(trTrans, flxLabour, "INSERT INTO tblManJobCompLab (strLabCode, strJBDocID, strWCCode, strBOMNumber, intLineNo, decVariableHours, decManVariableHours, decVariableRate, decSetupHours, decSetupRate, decBreakdownHours, decBreakdownRate, decManAmount) VALUES (@SQCode, @SQJBDocID, @SQWCCode, @SQBOMNumber, @SQLineNo, @SQVH, @SQMVH, @SQVR, @SQSH, @SQSR, @SQBH, @SQBR, @SQManAmount)")
            InsertResourceLines(trTrans, flxMachinery, "INSERT INTO tblManJobCompMach (strMachCode, strJBDocID, strWCCode, strBOMNumber, intLineNo, decVariableHours, decManVariableHours, decVariableRate, decSetupHours, decSetupRate, decBreakdownHours, decBreakdownRate, decManAmount) VALUES (@SQCode, @SQJBDocID, @SQWCCode, @SQBOMNumber, @SQLineNo, @SQVH, @SQMVH, @SQVR, @SQSH, @SQSR, @SQBH, @SQBR, @SQManAmount)")

            For i As Integer = 1 To flxOverheads.Rows.Count - 1
                Dim cmd As New SqlCommand("INSERT INTO tblManJobCompOverhead (intLineNo, intGLNumber, intDept, uidCenterID, decManAmount, strBOMNumber, strJBDocID, strWCCode, decAmount) VALUES (@SQLineNo, @SQGLNumber, @SQDept, @SQCenterID, @SQManAmount, @SQBOMNumber, @SQJBDocID, @SQWCCode, @SQAmount)", cn, trTrans)
                cmd.Parameters.AddWithValue("@SQLineNo", i)
                cmd.Parameters.AddWithValue("@SQGLNumber", GetAccountNumber(CStr(flxOverheads(i, 2))))
                cmd.Parameters.AddWithValue("@SQDept", GetDepartmentNumber(CStr(flxOverheads(i, 2))))
                cmd.Parameters.AddWithValue("@SQCenterID", If(flxOverheads(i, 7) Is Nothing OrElse CStr(flxOverheads(i, 7)) = "", CObj(DBNull.Value), New Guid(CStr(flxOverheads(i, 7)))))
                cmd.Parameters.AddWithValue("@SQManAmount", CDec(flxOverheads(i, 8)))
                cmd.Parameters.AddWithValue("@SQBOMNumber", CStr(flxOverheads(i, 1)))
                cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
                cmd.Parameters.AddWithValue("@SQWCCode", CStr(flxOverheads(i, 6)))
                cmd.Parameters.AddWithValue("@SQAmount", CDec(flxOverheads(i, 5)))
                cmd.ExecuteNonQuery()
            Next

            Dim ManufactureInventory As New clInvManufactured
            ManufactureInventory.SyncManufactured(trTrans, False, Settings.mEnums.PL_AllocationSource.ManufactureJob, txtDocNumber.Text, Nothing)

            trTrans.Commit()
        Catch ex As Exception
            Try
                If trTrans IsNot Nothing Then trTrans.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        blnAdjust = False
        mSystemVariables.MainForm.RefreshAllForms()
        LoadJob(txtDocNumber.Text)
    End Sub

    Private Sub AddHeaderParameters(ByVal cmd As SqlCommand)
        cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
        cmd.Parameters.AddWithValue("@SQJournalDate", dtpDocDate.Value.Date)
        cmd.Parameters.AddWithValue("@SQRequired", dtpReqDate.Value.Date)
        cmd.Parameters.AddWithValue("@SQReference", txtReference.Text)
        cmd.Parameters.AddWithValue("@SQCustName", If(txtCustNameMain.Text = "", CObj(DBNull.Value), txtCustNameMain.Text))
        cmd.Parameters.AddWithValue("@SQWCCode", cboWorkCentreSelected.Text)
        cmd.Parameters.AddWithValue("@SQSystemDate", Date.Now)
        cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
    End Sub

    ''' <summary>A labour or machinery grid's lines, in the columns LoadJob fills them from.</summary>
    Private Sub InsertResourceLines(ByVal trTrans As SqlTransaction, ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal strSQL As String)
        For i As Integer = 1 To flx.Rows.Count - 1
            Dim cmd As New SqlCommand(strSQL, cn, trTrans)
            cmd.Parameters.AddWithValue("@SQCode", CStr(flx(i, 2)))
            cmd.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQWCCode", CStr(flx(i, 11)))
            cmd.Parameters.AddWithValue("@SQBOMNumber", CStr(flx(i, 1)))
            cmd.Parameters.AddWithValue("@SQLineNo", i)
            cmd.Parameters.AddWithValue("@SQVH", CDec(flx(i, 4)))
            cmd.Parameters.AddWithValue("@SQMVH", CDec(flx(i, 5)))
            cmd.Parameters.AddWithValue("@SQVR", CDec(flx(i, 6)))
            cmd.Parameters.AddWithValue("@SQSH", CDec(flx(i, 7)))
            cmd.Parameters.AddWithValue("@SQSR", CDec(flx(i, 8)))
            cmd.Parameters.AddWithValue("@SQBH", CDec(flx(i, 9)))
            cmd.Parameters.AddWithValue("@SQBR", CDec(flx(i, 10)))
            cmd.Parameters.AddWithValue("@SQManAmount", CDec(flx(i, 12)))
            cmd.ExecuteNonQuery()
        Next
    End Sub

End Class
End Namespace
