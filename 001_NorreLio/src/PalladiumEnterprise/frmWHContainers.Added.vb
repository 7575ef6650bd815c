' Looks up the customer's description, records a container with one shipment line per grid row,
' and deletes a recorded container. ProcessDocument and RemoveDocument each open the shared
' connection cn, work inside one transaction, and close cn in Finally. On any error the
' transaction is rolled back, the error is shown, and the method exits before the follow-up calls,
' so LockDownAfterRecord, ClearForm and RefreshAllForms run only after a commit. blnAdjusting
' chooses between rewriting rows under the existing txtDocNumber and drawing a new number.
' strTempGuid links attached files to the container.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHContainers

    ''' <summary>
    ''' The customer's description (strCustDesc) in strCustomerName; unchanged with no customer
    ''' number, as for a multi-customer container.
    ''' </summary>
    Private Sub GetCustomerDescription()

        ' With no customer number the lookup is skipped and strCustomerName keeps its earlier
        ' value.
        If Len(txtCustNumber.Text) = 0 Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdSQL As New SqlClient.SqlCommand("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQstrName", cn)
            cmdSQL.Parameters.AddWithValue("@SQstrName", txtCustNumber.Text)
            Using reader As SqlClient.SqlDataReader = cmdSQL.ExecuteReader
                ' If several rows match, the last one read wins; if none match, strCustomerName is
                ' unchanged. A NULL description makes CStr throw, which the catch reports.
                While reader.Read
                    strCustomerName = CStr(reader(0))
                End While
                reader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' cn is closed after every call because the other methods here open it only when
                ' it is not already open.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Records the container (tblContainers) and its shipments, one tblContainersDT row a grid
    ''' line, in one transaction. A new one takes the next MS number (tblLastIDs.lngMSNumber); an
    ''' adjusted one replaces its rows under its own number. Files attached under the temporary
    ''' key move to the number.
    ''' </summary>
    Private Sub ProcessDocument()

        Dim trnTransaction As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trnTransaction = cn.BeginTransaction

            ' An adjusted container first loses its detail rows, then its header. Both are
            ' inserted again below under the same txtDocNumber, so grid lines removed since the
            ' last save are also removed from the tables.
            If blnAdjusting Then
                For Each strTable As String In {"tblContainersDT", "tblContainers"}
                    Dim cmdDelete As New SqlClient.SqlCommand("DELETE FROM " & strTable & " WHERE strCntDocID = @SQDocNumber", cn, trnTransaction)
                    cmdDelete.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    cmdDelete.ExecuteNonQuery()
                Next
            Else
                ' The next number is MAX + 1, read inside the transaction, and an empty table
                ' gives 1. For example, a stored 41 gives 42. lngNextMSNumber is set before
                ' GetNextDocNumber is called and is written back afterwards.
                lngNextMSNumber = CLng(New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngMSNumber), 0) + 1 FROM tblLastIDs", cn, trnTransaction).ExecuteScalar)
                txtDocNumber.Text = GetNextDocNumber()
                Dim cmdLastID As New SqlClient.SqlCommand("UPDATE tblLastIDs SET lngMSNumber = @SQNum", cn, trnTransaction)
                cmdLastID.Parameters.AddWithValue("@SQNum", lngNextMSNumber)
                cmdLastID.ExecuteNonQuery()
            End If

            ' Row 0 of flxSales is skipped. For example, column 2 values of 100.50 and 49.50 give
            ' a total of 150.00. An empty or non-numeric cell makes CDec throw, which rolls back
            ' the whole save.
            Dim decTotalValue As Decimal = 0
            For intRow As Integer = 1 To flxSales.Rows.Count - 1
                decTotalValue += CDec(flxSales(intRow, 2))
            Next

            ' dteSystemDate comes from the server clock, and the history, printed and emailed
            ' flags always start at 0.
            Dim cmdHeader As New SqlClient.SqlCommand("INSERT INTO tblContainers (strCntDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, strType, bitHistoryTrans, strNotes, strTrackingNo, strWayBillNo, bitPrinted, bitEmailed, decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight, bitCustMultiple, strDelVehicleCode, strDelDriverCode, strDelRouteCode) " &
                "VALUES (@SQDocNumber, GETDATE(), @SQJournalDate, @SQRequired, @SQUserName, @SQCustName, @SQSoldTo, @SQShipTo, @SQReference, @SQType, 0, @SQNotes, @SQTrackingNo, @SQWayBillNo, 0, 0, @SQTotalValue, @SQVolW, @SQVolH, @SQVolD, @SQCuVol, @SQWeight, @SQCustMultiple, @SQVehicle, @SQDriver, @SQRoute)", cn, trnTransaction)
            With cmdHeader.Parameters
                .AddWithValue("@SQDocNumber", txtDocNumber.Text)
                ' .Date drops the time of day, so only the calendar day is stored.
                .AddWithValue("@SQJournalDate", dtpDocDate.Value.Date)
                .AddWithValue("@SQRequired", dtpRequested.Value.Date)
                .AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                .AddWithValue("@SQCustName", txtCustNumber.Text)
                .AddWithValue("@SQSoldTo", txtCustInfo.Text)
                .AddWithValue("@SQShipTo", txtShipTo.Text)
                .AddWithValue("@SQReference", txtReference.Text)
                .AddWithValue("@SQType", cboType.Text)
                .AddWithValue("@SQNotes", txtNotes.Text)
                .AddWithValue("@SQTrackingNo", txtTrackingNo.Text)
                .AddWithValue("@SQWayBillNo", txtWaybillNo.Text)
                .AddWithValue("@SQTotalValue", decTotalValue)
                .AddWithValue("@SQVolW", nudWidth.Value)
                .AddWithValue("@SQVolH", nudHeight.Value)
                .AddWithValue("@SQVolD", nudDeep.Value)
                .AddWithValue("@SQCuVol", nudCube.Value)
                .AddWithValue("@SQWeight", nudWeight.Value)
                .AddWithValue("@SQCustMultiple", blnCustMultiple)
                .AddWithValue("@SQVehicle", txtDelVehicleCode.Text)
                .AddWithValue("@SQDriver", txtDelDriverCode.Text)
                .AddWithValue("@SQRoute", txtDelRouteCode.Text)
            End With
            cmdHeader.ExecuteNonQuery()

            ' The detail row is filled from grid columns 1 to 7 plus column 13, which holds the
            ' customer counter stored in intCustomerCtr.
            For intRow As Integer = 1 To flxSales.Rows.Count - 1
                Dim cmdDetail As New SqlClient.SqlCommand("INSERT INTO tblContainersDT (strCntDocID, strShpDocID, decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight, intCustomerCtr) VALUES (@SQDocNumber, @SQShpDocID, @SQTotalValue, @SQVolW, @SQVolH, @SQVolD, @SQCuVol, @SQWeight, @SQCustomerCtr)", cn, trnTransaction)
                With cmdDetail.Parameters
                    .AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    .AddWithValue("@SQShpDocID", CStr(flxSales(intRow, 1)))
                    .AddWithValue("@SQTotalValue", CDec(flxSales(intRow, 2)))
                    .AddWithValue("@SQVolW", CDec(flxSales(intRow, 3)))
                    .AddWithValue("@SQVolH", CDec(flxSales(intRow, 4)))
                    .AddWithValue("@SQVolD", CDec(flxSales(intRow, 5)))
                    .AddWithValue("@SQCuVol", CDec(flxSales(intRow, 6)))
                    .AddWithValue("@SQWeight", CDec(flxSales(intRow, 7)))
                    .AddWithValue("@SQCustomerCtr", CInt(flxSales(intRow, 13)))
                End With
                cmdDetail.ExecuteNonQuery()
            Next

            ' Files attached before the first save sit under the temporary key. They are moved to
            ' the new number, and strTempGuid then equals the number, so later saves skip this
            ' step.
            If strTempGuid <> txtDocNumber.Text Then
                Dim cmdFiles As New SqlClient.SqlCommand("UPDATE tblDocuments SET strDocumentNumber = @SQDocNumber WHERE strDocumentNumber = @SQTempGuid", cn, trnTransaction)
                cmdFiles.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                cmdFiles.Parameters.AddWithValue("@SQTempGuid", strTempGuid)
                cmdFiles.ExecuteNonQuery()
                strTempGuid = txtDocNumber.Text
            End If

            trnTransaction.Commit()

        Catch ex As Exception
            Try : If trnTransaction IsNot Nothing Then trnTransaction.Rollback()
            Catch : End Try
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        LockDownAfterRecord()
        mSystemVariables.MainForm.RefreshAllForms()

    End Sub

    ''' <summary>
    ''' Deletes the recorded container with its lines and files; its shipments can be put in a
    ''' container again. The form then clears for a new one.
    ''' </summary>
    Private Sub RemoveDocument()

        ' The container's detail rows, its header and its tblDocuments files are deleted together
        ' or, on error, not at all.
        Dim trnTransaction As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trnTransaction = cn.BeginTransaction
            For Each strSQL As String In {"DELETE FROM tblContainersDT WHERE strCntDocID = @SQDocNumber", "DELETE FROM tblContainers WHERE strCntDocID = @SQDocNumber", "DELETE FROM tblDocuments WHERE strDocumentNumber = @SQDocNumber"}
                Dim cmdDelete As New SqlClient.SqlCommand(strSQL, cn, trnTransaction)
                cmdDelete.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                cmdDelete.ExecuteNonQuery()
            Next
            trnTransaction.Commit()
        Catch ex As Exception
            Try : If trnTransaction IsNot Nothing Then trnTransaction.Rollback()
            Catch : End Try
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' ClearForm(True) runs only after a successful commit, because the catch exits first.
        ClearForm(True)
        mSystemVariables.MainForm.RefreshAllForms()

    End Sub

End Class
End Namespace
