' Files a production job in one SQL transaction on the form's connection cn. A new job takes its
' number from tblLastIDs, is inserted into tblProductionSchedule, and then writes that number
' back. An existing job instead gets its completion details, and its work order's cleared flag is
' recalculated. Both paths then run clInvManufactured.SyncManufactured inside the same
' transaction. After the commit the form is locked and the schedule screens are refreshed. Any
' exception rolls back whatever was done and is shown in a dialog.
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvProductionJob

    ''' <summary>
    ''' Records the job as LoadDocument reads it back from tblProductionSchedule: a new job under the
    ''' next lngPSNumber of tblLastIDs, an existing job its completion. Both in one transaction with
    ''' the work order's cleared flag and tblInvManufactured, as btnDelete does.
    ''' </summary>
    Private Sub FileRecord()

        ' Declared outside the Try so the Catch can roll it back; it stays Nothing if the failure
        ' comes before BeginTransaction.
        Dim cmdTransaction As SqlClient.SqlTransaction = Nothing
        Try
            ' Only new jobs need an item and a location. The exception is thrown before any
            ' transaction opens, so there is nothing to undo.
            If _blnNewJob And (txtPartNumber.Text = "" Or cboLocation.SelectedIndex < 0) Then
                Throw New InvalidUserOperationException("Select an item and a location.")
            End If

            'Open database and transaction
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every command below passes this transaction, because commands on a connection with
            ' an open SqlTransaction must be enlisted in it.
            cmdTransaction = cn.BeginTransaction

            If _blnNewJob Then
                'Take the next number
                Dim cmdNextJobNumber As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngPSNumber),0) + 1 FROM tblLastIDs", cn, cmdTransaction)
                ' Highest lngPSNumber plus one, read inside the transaction. An empty tblLastIDs
                ' gives 1.
                _lngPSNumber = cmdNextJobNumber.ExecuteScalar
                ' The shown document number becomes the job's strProdNumber and the key that
                ' SyncManufactured is given.
                lblDocNumber.Text = GetNextDocNumber()

                ' A new job starts not completed, with nothing manufactured and not cleared,
                ' stamped with the server's current time.
                Dim cmdJob As New SqlClient.SqlCommand("INSERT INTO tblProductionSchedule (strProdNumber, strInvWCCode, strPartNumber, decReqQty, strLocName, " & _
                                                       "dteStartDate, dteDueDate, blnDisassemble, blnCompleted, decManQty, bitCleared, dteSystemDate, strUserName) " & _
                                                       "VALUES (@SQstrProdNumber, @SQstrInvWCCode, @SQstrPartNumber, @SQdecReqQty, @SQstrLocName, " & _
                                                       "@SQdteStartDate, @SQdteDueDate, @SQblnDisassemble, 0, 0, 0, GETDATE(), @SQstrUserName)", cn, cmdTransaction)
                cmdJob.Parameters.AddWithValue("@SQstrProdNumber", lblDocNumber.Text)
                ' Work-centre index 0 stands for none and is stored as NULL.
                cmdJob.Parameters.AddWithValue("@SQstrInvWCCode", IIf(cboWorkCentre.SelectedIndex > 0, cboWorkCentreSelected.Text, DBNull.Value))
                cmdJob.Parameters.AddWithValue("@SQstrPartNumber", txtPartNumber.Text)
                cmdJob.Parameters.AddWithValue("@SQdecReqQty", nudReqQty.Value)
                cmdJob.Parameters.AddWithValue("@SQstrLocName", cboLocation.Text)
                ' The day comes from the date picker and the time of day from the time picker, so
                ' a chosen day plus 14:30 is stored as that day at 14:30.
                cmdJob.Parameters.AddWithValue("@SQdteStartDate", dtpStartDate.Value.Date + dtpStartTime.Value.TimeOfDay)
                cmdJob.Parameters.AddWithValue("@SQdteDueDate", dtpDueDate.Value.Date + dtpDueTime.Value.TimeOfDay)
                cmdJob.Parameters.AddWithValue("@SQblnDisassemble", optDisAssemble.Checked)
                cmdJob.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                cmdJob.ExecuteNonQuery()

                ' With no WHERE clause, every tblLastIDs row receives the number just used, so the
                ' next new job reads one higher.
                Dim cmdLastID As New SqlClient.SqlCommand("UPDATE tblLastIDs SET lngPSNumber = @SQNum", cn, cmdTransaction)
                cmdLastID.Parameters.AddWithValue("@SQNum", _lngPSNumber)
                cmdLastID.ExecuteNonQuery()
            Else
                'Record completion
                Dim cmdComplete As New SqlClient.SqlCommand("UPDATE tblProductionSchedule SET blnCompleted = 1, dteCompletedDate = @SQdteCompletedDate, " & _
                                                            "decManQty = @SQdecManQty, strAsmDocID = @SQstrAsmDocID " & _
                                                            "WHERE strProdNumber = @SQstrProdNumber", cn, cmdTransaction)
                cmdComplete.Parameters.AddWithValue("@SQdteCompletedDate", dtpCompletionDate.Value.Date + dtpCompletionTime.Value.TimeOfDay)
                cmdComplete.Parameters.AddWithValue("@SQdecManQty", nudManufacturedQty.Value)
                ' A blank assembly number is stored as NULL.
                cmdComplete.Parameters.AddWithValue("@SQstrAsmDocID", IIf(txtAssemblyNumber.Text = "", DBNull.Value, txtAssemblyNumber.Text))
                cmdComplete.Parameters.AddWithValue("@SQstrProdNumber", lblDocNumber.Text)
                cmdComplete.ExecuteNonQuery()

                'Work order cleared once none of its jobs is incomplete
                Dim cmdWOCleared As New SqlClient.SqlCommand("UPDATE tblInvWorkOrder SET bitCleared = CASE WHEN ISNULL((SELECT COUNT(blnCompleted) FROM tblProductionSchedule WHERE strInvWODocID = tblInvWorkOrder.strInvWODocID AND blnCompleted = 0),0) = 0 THEN 1 ELSE 0 END " & _
                                                             "WHERE strInvWODocID IN (SELECT ISNULL(strInvWODocID,'') FROM tblProductionSchedule WHERE strProdNumber = @SQstrDocNumber) " & _
                                                             "AND ISNULL(strInvWODocID,'') <> ''", cn, cmdTransaction)
                ' Only the work order this job belongs to is recalculated. For example, a work
                ' order whose other two jobs are complete counts 0 incomplete and gets bitCleared
                ' 1. Jobs without a work order id are skipped.
                cmdWOCleared.Parameters.AddWithValue("@SQstrDocNumber", lblDocNumber.Text)
                cmdWOCleared.ExecuteNonQuery()
            End If

            Dim oManufacturedSyncPSS As New clInvManufactured()
            ' This runs inside the same transaction, so its writes commit or roll back together
            ' with the job's.
            oManufacturedSyncPSS.SyncManufactured(cmdTransaction, False, mEnums.PL_AllocationSource.ProductionSchedule, lblDocNumber.Text, Nothing)

            ' Nothing is durable until this commit.
            cmdTransaction.Commit()
            If _blnNewJob Then _lngPSNumber += 1
            ' The form is locked only after a successful commit.
            LockDownAfterRecord()

            'Refresh PSS screen if opened
            If mSysVariables.PL_VPNModeOn Then
                ' In VPN mode only the owning schedule form is refreshed, and the cast needs the
                ' owner to be a frmInvProductionSchedule.
                CType(Me.Owner, frmInvProductionSchedule).RefreshForm()
            Else
                mSystemVariables.MainForm.RefreshAllForms()
            End If

        Catch ex As Exception
            Try
                ' The rollback has its own Try so that a failing rollback cannot hide the original
                ' error shown next.
                If Not cmdTransaction Is Nothing Then cmdTransaction.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
End Namespace
