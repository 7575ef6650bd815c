' Saves a warehouse shipment from the form's grid (flxSales) and header controls into tblShipments
' and tblShipmentsDT. The enum gives the grid's column numbers, and ProcessDocument reads cells by
' those numbers when it builds both the header total and the line inserts. ProcessDocument shares
' state with the rest of the form: the connection cn, blnAdjusting, lngNextSHNumber and
' strTempGuid. Every write runs in one transaction, and the form is locked and the other forms
' refreshed only after that transaction commits.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHShipments

    ''' <summary>
    ''' The shipment grid's columns (flxSales): 1 to 10 are tblShipmentsDT's invoice line columns
    ''' in table order, 11 to 47 its reference, header, invoice and line fields and customer, 48
    ''' its sequence number; the item weight is the last.
    ''' </summary>
    Friend Enum colShipmentsListtblShipmentsDT
        ''' <summary>
        ''' Numbering starts at 1, so DocNumber through InvLineNo are grid columns 1 to 48 and match
        ''' lstColumns entry for entry in ProcessDocument. ItemWeight, at 49, lies past that loop
        ''' and is never written to tblShipmentsDT.
        ''' </summary>
        DocNumber = 1
        LineNo
        ItemNo
        ItemDesc
        BilledQty
        RemainingQty
        UOM
        ShipQty
        Price
        Tax
        CustOrderNo
        Field1
        Field2
        Field3
        Field4
        Field5
        Field6
        Field7
        Field8
        Field9
        Field10
        Field11
        Field12
        Field13
        Field14
        LineField1
        LineField2
        LineField3
        LineField4
        LineField5
        LineField6
        LineField7
        LineField8
        LineField9
        LineField10
        LineField11
        LineField12
        LineField13
        LineField14
        LineField15
        LineField16
        LineField17
        LineField18
        CustNo
        SoldTo
        ShipAddress
        ShipNotes
        InvLineNo
        ItemWeight
    End Enum

    ''' <summary>Sizes the grid's columns to what they hold.</summary>
    Private Sub GridResize()
        flxSales.AutoSizeCols()
    End Sub

    ''' <summary>
    ''' Records the shipment (tblShipments) and its lines (tblShipmentsDT, one a grid line, valued
    ''' at the shipped quantity) in one transaction under txtDocNumber: a new one sets
    ''' tblLastIDs.lngSHNumber to its number, an adjusted one replaces its rows. Files attached
    ''' under the temporary key move to the number.
    ''' </summary>
    Private Sub ProcessDocument()

        ' It is declared outside the Try so the Catch can reach it. It stays Nothing if opening
        ' the connection or BeginTransaction fails, and then nothing is rolled back.
        Dim trnTransaction As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trnTransaction = cn.BeginTransaction

            If blnAdjusting Then
                ' The lines are deleted before the header. Both are inserted again below in the
                ' same transaction, so a later failure rolls back to the old rows.
                For Each strTable As String In {"tblShipmentsDT", "tblShipments"}
                    Dim cmdDelete As New SqlCommand("DELETE FROM " & strTable & " WHERE strShpDocID = @SQDocNumber", cn, trnTransaction)
                    cmdDelete.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    cmdDelete.ExecuteNonQuery()
                Next
            Else
                ' With no WHERE clause, every row of tblLastIDs gets the new number. Because this
                ' runs inside the transaction, the counter is not advanced if a later insert
                ' fails.
                Dim cmdLastID As New SqlCommand("UPDATE tblLastIDs SET lngSHNumber = @SQNum", cn, trnTransaction)
                cmdLastID.Parameters.AddWithValue("@SQNum", lngNextSHNumber)
                cmdLastID.ExecuteNonQuery()
            End If

            ' Each line is rounded before it is summed. For example, ShipQty 3 at Price 1.255
            ' gives 3.765, which Math.Round on Decimal (midpoint to even) makes 3.76. A cell that
            ' CDec cannot convert throws, and the whole save rolls back.
            Dim decTotalValue As Decimal = 0
            For intRow As Integer = 1 To flxSales.Rows.Count - 1
                decTotalValue += Math.Round(CDec(flxSales(intRow, colShipmentsListtblShipmentsDT.ShipQty)) * CDec(flxSales(intRow, colShipmentsListtblShipmentsDT.Price)), 2)
            Next

            Dim cmdHeader As New SqlCommand("INSERT INTO tblShipments (strShpDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, bitHistoryTrans, strNotes, strTrackingNo, strWayBillNo, bitPrinted, bitEmailed, decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight, strType, bitCustMultiple, strDelRouteCode, strDelVehicleCode, strDelDriverCode, decVolumetricWeight, decFactor, strUnitOfMeasure) " &
                "VALUES (@SQDocNumber, GETDATE(), @SQJournalDate, @SQRequired, @SQUserName, @SQCustName, @SQSoldTo, @SQShipTo, @SQReference, 0, @SQNotes, @SQTrackingNo, @SQWayBillNo, 0, 0, @SQTotalValue, @SQVolW, @SQVolH, @SQVolD, @SQCuVol, @SQWeight, @SQType, @SQCustMultiple, @SQRoute, @SQVehicle, @SQDriver, @SQVolWeight, @SQFactor, @SQUnit)", cn, trnTransaction)
            With cmdHeader.Parameters
                .AddWithValue("@SQDocNumber", txtDocNumber.Text)
                ' .Date drops the time part, so both dates are stored at midnight.
                .AddWithValue("@SQJournalDate", dtpDocDate.Value.Date)
                .AddWithValue("@SQRequired", dtpRequested.Value.Date)
                .AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                .AddWithValue("@SQCustName", txtCustNumber.Text)
                .AddWithValue("@SQSoldTo", txtCustInfo.Text)
                .AddWithValue("@SQShipTo", txtShipTo.Text)
                .AddWithValue("@SQReference", txtReference.Text)
                .AddWithValue("@SQNotes", txtNotes.Text)
                .AddWithValue("@SQTrackingNo", txtTrackingNo.Text)
                .AddWithValue("@SQWayBillNo", txtWaybillNo.Text)
                .AddWithValue("@SQTotalValue", decTotalValue)
                .AddWithValue("@SQVolW", nudWidth.Value)
                .AddWithValue("@SQVolH", nudHeight.Value)
                .AddWithValue("@SQVolD", nudDeep.Value)
                .AddWithValue("@SQCuVol", nudCube.Value)
                .AddWithValue("@SQWeight", nudWeight.Value)
                .AddWithValue("@SQType", cboType.Text)
                .AddWithValue("@SQCustMultiple", blnCustMultiple)
                .AddWithValue("@SQRoute", txtDelRouteCode.Text)
                .AddWithValue("@SQVehicle", txtDelVehicleCode.Text)
                .AddWithValue("@SQDriver", txtDelDriverCode.Text)
                .AddWithValue("@SQVolWeight", nudVolWeightCL.Value)
                .AddWithValue("@SQFactor", nudFactorCL.Value)
                .AddWithValue("@SQUnit", txtUnitOfMeasureCL.Text)
            End With
            cmdHeader.ExecuteNonQuery()

            ' The line columns in table order: the grid's 1 to 10, the two values, then its 11 to 48.
            Dim lstColumns As New List(Of String) From {"strInvDocID", "intLineNo", "strPartNumber", "strPartDesc", "decInvQty", "decInvRemQty", "strUnit", "decShpQty", "decPriceEaExc", "decPriceEaInc", "strReference"}
            ' The list totals 11 + 12 + 2 + 6 + 12 + 5 = 48 names, one for each grid column from 1
            ' to 48.
            For i As Integer = 1 To 12 : lstColumns.Add("strField" & i) : Next
            lstColumns.AddRange({"dteField13", "dteField14"})
            For i As Integer = 1 To 6 : lstColumns.Add("strInvField" & i) : Next
            For i As Integer = 1 To 12 : lstColumns.Add("strLineField" & i) : Next
            lstColumns.AddRange({"strCustName", "strSoldTo", "strShipTo", "strNotes", "intSeqNo"})
            For intRow As Integer = 1 To flxSales.Rows.Count - 1
                ' Each column name also names its parameter, for example "@SQstrInvDocID", so the
                ' VALUES list and the parameters added below always match.
                Dim cmdDetail As New SqlCommand("INSERT INTO tblShipmentsDT (strShpDocID, decTotalValueExc, decTotalValueInc, " & String.Join(", ", lstColumns) & ") VALUES (@SQDocNumber, @SQTotalExc, @SQTotalInc, @SQ" & String.Join(", @SQ", lstColumns) & ")", cn, trnTransaction)
                cmdDetail.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                cmdDetail.Parameters.AddWithValue("@SQTotalExc", Math.Round(CDec(flxSales(intRow, colShipmentsListtblShipmentsDT.ShipQty)) * CDec(flxSales(intRow, colShipmentsListtblShipmentsDT.Price)), 2))
                ' This is the shipped quantity times the grid's Tax column, the same cell that is
                ' stored below as decPriceEaInc.
                cmdDetail.Parameters.AddWithValue("@SQTotalInc", Math.Round(CDec(flxSales(intRow, colShipmentsListtblShipmentsDT.ShipQty)) * CDec(flxSales(intRow, colShipmentsListtblShipmentsDT.Tax)), 2))
                For intCol As Integer = 1 To lstColumns.Count
                    ' Grid column intCol goes to lstColumns(intCol - 1). An empty (Nothing) cell
                    ' is sent as DBNull, so SQL Server stores NULL.
                    cmdDetail.Parameters.AddWithValue("@SQ" & lstColumns(intCol - 1), If(flxSales(intRow, intCol), DBNull.Value))
                Next
                cmdDetail.ExecuteNonQuery()
            Next

            ' Attached files are held under the temporary key until the document has a number.
            ' Setting strTempGuid to the number afterwards means a later save of the same document
            ' skips this step.
            If strTempGuid <> txtDocNumber.Text Then
                Dim cmdFiles As New SqlCommand("UPDATE tblDocuments SET strDocumentNumber = @SQDocNumber WHERE strDocumentNumber = @SQTempGuid", cn, trnTransaction)
                cmdFiles.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                cmdFiles.Parameters.AddWithValue("@SQTempGuid", strTempGuid)
                cmdFiles.ExecuteNonQuery()
                strTempGuid = txtDocNumber.Text
            End If

            trnTransaction.Commit()

        Catch ex As Exception
            ' The rollback has its own Try so that a failure there does not replace the original
            ' error shown by ErrorDialog. Exit Sub then skips the lock-down and refresh.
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

        ' This is reached only after a successful commit.
        LockDownAfterRecord()
        mSystemVariables.MainForm.RefreshAllForms()

    End Sub

End Class
End Namespace
