' Saves the work-order form in one SQL transaction: the header first, then each flxWO row as a
' production job, then the flxComponent rows as job components, then a manufactured-quantity sync
' for each job written. Jobs still keyed "TMP..." receive real numbers during the save, and
' dicNewJobs maps the temporary keys so components find their jobs. The grids are renamed only
' after the commit. On any error everything rolls back and the grids keep their TMP keys for
' another attempt. The counters in tblLastIDs are read and written inside the same transaction as
' the rows that use them.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvWorkOrders

    ''' <summary>
    ''' Records the work order as LoadDocument reads it back: the header in tblInvWorkOrder (a new
    ''' order under the next lngIWONumber), each line a job in tblProductionSchedule (a TMP line takes
    ''' the next lngPSNumber, its components follow it; a picked job joins the order; a closed, hidden line is cleared) and the
    ''' components in tblProductionScheduleDT, then tblInvManufactured for each job, in one transaction.
    ''' </summary>
    Private Sub FileRecord()
        ' This stays Nothing until BeginTransaction, which tells the Catch block whether there is
        ' anything to roll back.
        Dim trans As SqlTransaction = Nothing
        Dim cmd As SqlCommand
        ' This holds every job number written, new or existing, including existing jobs just
        ' cleared. Each one is synced before the commit.
        Dim lstJobs As New List(Of String)
        ' Maps each TMP key to its assigned job number. The keys are compared without regard to
        ' case.
        Dim dicNewJobs As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Try
            ' Row 0 is the grid header, so fewer than two rows means there are no lines.
            If flxWO.Rows.Count < 2 Then Throw New InvalidUserOperationException("Add at least one item to the work order.")
            RefreshGridNotes()
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction

            If Not blnAdjust Then
                ' The next number is the stored counter plus one, so a stored 41 gives 42, and an
                ' empty table gives 1. It is written back just below in the same transaction.
                cmd = New SqlCommand("SELECT ISNULL(MAX(lngIWONumber), 0) + 1 FROM tblLastIDs", cn, trans)
                lngNextIWONumber = CLng(cmd.ExecuteScalar)
                ' The document number must be set before the shared parameters below read
                ' txtDocNumber.Text.
                txtDocNumber.Text = GetNextWODocNumber(0)
                cmd = New SqlCommand("INSERT INTO tblInvWorkOrder (strInvWODocID, dteSystemDate, dteJournalDate, dteStartDate, dteDueDate, strUserName, strReference, strNotes, bitCleared) " _
                    & "VALUES (@SQstrInvWODocID, GETDATE(), @SQdteJournalDate, @SQdteStartDate, @SQdteDueDate, @SQstrUserName, @SQstrReference, @SQstrNotes, @SQbitCleared)", cn, trans)
                ' Only the insert records the user. The update branch keeps the order's original
                ' creator.
                cmd.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                Dim cmdLastID As New SqlCommand("UPDATE tblLastIDs SET lngIWONumber = @SQNum", cn, trans)
                cmdLastID.Parameters.AddWithValue("@SQNum", lngNextIWONumber)
                cmdLastID.ExecuteNonQuery()
            Else
                cmd = New SqlCommand("UPDATE tblInvWorkOrder SET dteJournalDate = @SQdteJournalDate, dteStartDate = @SQdteStartDate, dteDueDate = @SQdteDueDate, " _
                    & "strReference = @SQstrReference, strNotes = @SQstrNotes, bitCleared = @SQbitCleared WHERE strInvWODocID = @SQstrInvWODocID", cn, trans)
            End If
            ' These parameters serve both the INSERT and the UPDATE, and the UPDATE finds its
            ' header row by this document number.
            cmd.Parameters.AddWithValue("@SQstrInvWODocID", txtDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQdteJournalDate", dtpDocDate.Value)
            cmd.Parameters.AddWithValue("@SQdteStartDate", dtpStartDate.Value)
            cmd.Parameters.AddWithValue("@SQdteDueDate", dtpDueDate.Value)
            cmd.Parameters.AddWithValue("@SQstrReference", txtReference.Text)
            cmd.Parameters.AddWithValue("@SQstrNotes", txtNotes.Text)
            cmd.Parameters.AddWithValue("@SQbitCleared", chkClosed.Checked)
            cmd.ExecuteNonQuery()

            'Jobs
            cmd = New SqlCommand("SELECT ISNULL(MAX(lngPSNumber), 0) + 1 FROM tblLastIDs", cn, trans)
            ' The PS counter is written back after the loop only if a new job was created, using
            ' lngNextPSNumber as it stands then.
            lngNextPSNumber = CLng(cmd.ExecuteScalar)
            Dim blnNewJobs As Boolean = False
            For i As Integer = 1 To flxWO.Rows.Count - 1
                Dim strJob As String = CStr(flxWO(i, 0))
                ' A hidden row is a line the user cleared. A hidden TMP line was never saved, so
                ' it is skipped. A hidden existing job is saved with bitCleared set.
                Dim blnCleared As Boolean = Not flxWO.Rows(i).Visible
                If strJob.StartsWith("TMP") Then
                    If blnCleared Then Continue For
                    ' The first new job passes 0 and every later one passes 1.
                    Dim strNewJob As String = GetNextJobDocNumber(IIf(blnNewJobs, 1, 0))
                    blnNewJobs = True
                    dicNewJobs(strJob) = strNewJob
                    strJob = strNewJob
                    ' New jobs start as not a disassembly, not completed, with nothing
                    ' manufactured and not cleared.
                    cmd = New SqlCommand("INSERT INTO tblProductionSchedule (strProdNumber, strInvWODocID, strInvWCCode, strPartNumber, decReqQty, strLocName, dteStartDate, dteDueDate, " _
                        & "blnDisassemble, blnCompleted, decManQty, strOrdDocID, strNotes, bitCleared, dteSystemDate, strUserName) " _
                        & "VALUES (@SQstrProdNumber, @SQstrInvWODocID, @SQstrInvWCCode, @SQstrPartNumber, @SQdecReqQty, @SQstrLocName, @SQdteStartDate, @SQdteDueDate, " _
                        & "0, 0, 0, @SQstrOrdDocID, @SQstrNotes, 0, GETDATE(), @SQstrUserName)", cn, trans)
                    cmd.Parameters.AddWithValue("@SQstrInvWODocID", txtDocNumber.Text)
                    cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxWO(i, 5)))
                    cmd.Parameters.AddWithValue("@SQdteStartDate", dtpStartDate.Value)
                    cmd.Parameters.AddWithValue("@SQstrOrdDocID", CStr(flxWO(i, 1)))
                    cmd.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                Else
                    ' The blnCompleted = 0 condition leaves completed jobs untouched, because the
                    ' statement then affects no rows.
                    cmd = New SqlCommand("UPDATE tblProductionSchedule SET strInvWODocID = @SQstrInvWODocID, strInvWCCode = @SQstrInvWCCode, decReqQty = @SQdecReqQty, strLocName = @SQstrLocName, " _
                        & "dteDueDate = @SQdteDueDate, strNotes = @SQstrNotes, bitCleared = @SQbitCleared WHERE strProdNumber = @SQstrProdNumber AND blnCompleted = 0", cn, trans)
                    cmd.Parameters.AddWithValue("@SQbitCleared", blnCleared)
                    ' Writing strInvWODocID attaches a job picked from elsewhere to this order.
                    cmd.Parameters.AddWithValue("@SQstrInvWODocID", txtDocNumber.Text)
                End If
                cmd.Parameters.AddWithValue("@SQstrProdNumber", strJob)
                ' An empty work-centre code is stored as NULL.
                cmd.Parameters.AddWithValue("@SQstrInvWCCode", IIf(CStr(flxWO(i, 8)) = "", DBNull.Value, CStr(flxWO(i, 8))))
                cmd.Parameters.AddWithValue("@SQdecReqQty", CDec(flxWO(i, 9)))
                cmd.Parameters.AddWithValue("@SQstrLocName", CStr(flxWO(i, 7)))
                ' Each line keeps its own due date from column 2. A value CDate cannot convert
                ' throws and rolls back the whole save.
                cmd.Parameters.AddWithValue("@SQdteDueDate", CDate(flxWO(i, 2)))
                cmd.Parameters.AddWithValue("@SQstrNotes", CStr(flxWO(i, 10)))
                cmd.ExecuteNonQuery()
                lstJobs.Add(strJob)
            Next
            If blnNewJobs Then
                cmd = New SqlCommand("UPDATE tblLastIDs SET lngPSNumber = @SQNum", cn, trans)
                cmd.Parameters.AddWithValue("@SQNum", lngNextPSNumber)
                cmd.ExecuteNonQuery()
            End If

            'Components of the jobs still open, as the grid holds them
            cmd = New SqlCommand("DELETE FROM tblProductionScheduleDT WHERE strProdNumber IN (SELECT strProdNumber FROM tblProductionSchedule " _
                & "WHERE strInvWODocID = @SQstrInvWODocID AND blnCompleted = 0)", cn, trans)
            cmd.Parameters.AddWithValue("@SQstrInvWODocID", txtDocNumber.Text)
            cmd.ExecuteNonQuery()
            For c As Integer = 1 To flxComponent.Rows.Count - 1
                Dim strJob As String = CStr(flxComponent(c, 0))
                ' Components still keyed by a TMP job are redirected to the new number. A
                ' component of a skipped, hidden TMP line has no mapping.
                If dicNewJobs.ContainsKey(strJob) Then strJob = dicNewJobs(strJob)
                ' INSERT ... SELECT adds a row only when the job exists and is open. Otherwise it
                ' inserts nothing and raises no error; an unmapped TMP key, for example, inserts
                ' nothing.
                cmd = New SqlCommand("INSERT INTO tblProductionScheduleDT (strPartNumber, strLocName, decReqQty, strProdNumber) " _
                    & "SELECT @SQstrPartNumber, @SQstrLocName, @SQdecReqQty, strProdNumber FROM tblProductionSchedule WHERE strProdNumber = @SQstrProdNumber AND blnCompleted = 0", cn, trans)
                cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxComponent(c, 1)))
                cmd.Parameters.AddWithValue("@SQstrLocName", CStr(flxComponent(c, 3)))
                cmd.Parameters.AddWithValue("@SQdecReqQty", CDec(flxComponent(c, 4)))
                cmd.Parameters.AddWithValue("@SQstrProdNumber", strJob)
                cmd.ExecuteNonQuery()
            Next

            For Each strJob As String In lstJobs
                Dim oManufacturedSync As New clInvManufactured()
                ' The sync runs inside the transaction, so if it fails the whole record rolls
                ' back.
                oManufacturedSync.SyncManufactured(trans, False, mEnums.PL_AllocationSource.ProductionSchedule, strJob, Nothing)
            Next

            ' The commit comes before the grid renames, so a failed save leaves the TMP keys in
            ' place for a retry.
            trans.Commit()

            'The grids take the job numbers given
            For i As Integer = 1 To flxWO.Rows.Count - 1
                If dicNewJobs.ContainsKey(CStr(flxWO(i, 0))) Then flxWO(i, 0) = dicNewJobs(CStr(flxWO(i, 0)))
            Next
            For c As Integer = 1 To flxComponent.Rows.Count - 1
                If dicNewJobs.ContainsKey(CStr(flxComponent(c, 0))) Then flxComponent(c, 0) = dicNewJobs(CStr(flxComponent(c, 0)))
            Next
            ' After a successful record, the next save on this form is treated as new, not as an
            ' adjustment.
            blnAdjust = False
            LockDownAfterRecord()
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            Try
                ' Errors from Rollback are swallowed, so the original exception is the one shown.
                If Not trans Is Nothing Then trans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The shared connection is closed on both the success and the failure path.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
