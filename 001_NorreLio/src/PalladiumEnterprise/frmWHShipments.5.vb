' Supports a warehouse shipment form. It keeps the ship-to address and notes in step across grid
' rows, opens a map or a file browser, looks up the customer description, totals the weight, and
' loads a shipment from an invoice. LoadDocumentFromInvoice is the main path. It resets the grid
' and reads the invoice header into the form. It then adds one grid row per invoice line still
' open for shipping and fills each row with unit, price, weight and custom fields through two
' per-row queries. Finally it unlocks the form for editing. All database work uses the shared
' connection cn, which each method opens if needed and closes in its Finally. Attachments from the
' file browser and from drag-and-drop are keyed to strTempGuid, and strCustomerName, filled by
' GetCustomerDescription, is stripped from the address before it goes to the map.
Imports System.ComponentModel
Imports NorreLio.PalladiumEnterprise.clCommonFunctions
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHShipments
    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

    ''' <summary>
    ''' Fires on every change, including text set in code during a load. The Location button is
    ''' usable only while the box holds some text.
    ''' </summary>
    Private Sub txtShipTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShipTo.TextChanged
        btnLocation.Enabled = txtShipTo.Text.Length > 0

        'If this is a multi invoice shipment all lines have to be updated
        If Not (txtShipTo.ReadOnly) Then
            ' Row 0 of the grid is the header, so data rows run from 1 to Rows.Count - 1; with
            ' only the header row the loop does nothing. While the box is read-only, each grid row
            ' keeps the address it already has.
            For lngCount = 1 To (flxSales.Rows.Count - 1)
                flxSales(lngCount, colShipmentsListtblShipmentsDT.ShipAddress) = txtShipTo.Text
            Next

        End If

    End Sub

    ''' <summary>
    ''' Uses the ship-to box's ReadOnly flag as its gate, so notes are copied into every row's
    ''' ShipNotes column under the same condition as the address.
    ''' </summary>
    Private Sub txtNotes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
        'If this is a multi invoice shipment all lines have to be updated
        If Not (txtShipTo.ReadOnly) Then
            For lngCount = 1 To (flxSales.Rows.Count - 1)
                flxSales(lngCount, colShipmentsListtblShipmentsDT.ShipNotes) = txtNotes.Text
            Next
        End If
    End Sub


    Private Sub btnLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLocation.Click

        ' The map form is shown non-modally below, so the user can keep working and several maps
        ' can be open at once.
        Dim frmMap As New frmGoogleMaps

        If String.IsNullOrEmpty(strCustomerName) Then
            frmMap.SetLocation(txtShipTo.Text)
        Else
            ' Replace removes every occurrence of the customer description, e.g. "Shop A, 5 Main
            ' St" with strCustomerName "Shop A" becomes ", 5 Main St".
            frmMap.SetLocation(txtShipTo.Text.Replace(strCustomerName, ""))
        End If
        frmMap.Show()

    End Sub

    ''' <summary>
    ''' Looks up the description for the customer number in txtCustNumber and stores it in
    ''' strCustomerName for the map button. An empty number returns at once and leaves the previous
    ''' value in place.
    ''' </summary>
    Private Sub GetCustomerDescription()
        If Len(txtCustNumber.Text) = 0 Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sqlCmd As New SqlCommand
            Dim SQstrSQLCommand As String

            sqlCmd.Connection = cn

            SQstrSQLCommand = "select strCustDesc from tblCustomers where strCustName = @SQstrName"
            sqlCmd.CommandText = SQstrSQLCommand
            sqlCmd.Parameters.AddWithValue("@SQstrName", txtCustNumber.Text)

            ' If several customers match, the loop keeps the value from the last row read. With no
            ' match, strCustomerName is not changed.
            Using dr As SqlDataReader = sqlCmd.ExecuteReader
                While dr.Read()
                    strCustomerName = dr.Item(0)
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' cn.State converts to Boolean, so any state other than Closed (zero) closes the
                ' connection; an error raised while closing is ignored.
                If (cn.State) Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Sums quantity times unit weight over all data rows, rounding each line to three decimals
    ''' before adding, e.g. 3 × 0.3337 = 1.0011 adds 1.001. Assigning to nudWeight throws if the
    ''' total lies outside the control's Minimum and Maximum.
    ''' </summary>
    Private Sub CalculateWeight()

        Dim lngCount As Integer
        Dim decTotal As Decimal

        decTotal = 0

        For lngCount = 1 To (flxSales.Rows.Count - 1)
            decTotal += Math.Round(flxSales.Item(lngCount, colShipmentsListtblShipmentsDT.ShipQty) * flxSales.Item(lngCount, colShipmentsListtblShipmentsDT.ItemWeight), 3)
        Next

        nudWeight.Value = decTotal

    End Sub

    ''' <summary>
    ''' Opens the browser modally with strTempGuid as the transaction id, the same key the
    ''' drag-and-drop handler passes, so files added either way are filed under the same shipment.
    ''' </summary>
    Private Sub btnFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFiles.Click
        With New frmFileBrowser
            .TransactionType = frmFileBrowser.eTransactionTypes.WHShipments
            .CustName = txtCustNumber.Text
            .TransactionID = strTempGuid
            .ShowDialog(Me)
        End With
    End Sub

    ''' <summary>
    ''' Dropped files go to the shared FileDragDrop helper together with strTempGuid and the Files
    ''' button.
    ''' </summary>
    Private Sub Panel_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragDrop
        FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    Private Sub Panel_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragEnter
        FileDragEnter(sender, e)
    End Sub

#Region " Invoice Code "

    ''' <summary>
    ''' Builds a shipment from invoice DocNumber. Any failure shows the error and clears the form
    ''' through ClearForm(True).
    ''' </summary>
    Friend Sub LoadDocumentFromInvoice(DocNumber As String)

        Dim decTotalWeight As Decimal = 0

        flxSales.Redraw = False
        ' blnPosted stays True for the whole load and is set back to False only after a successful
        ' load, at the end of this method. The Exit Sub in the Catch skips that reset.
        blnPosted = True

        ' Keeps only the header row, dropping lines from any document shown before.
        flxSales.Rows.Count = 1


        Dim blnFirstInLoop As Boolean = True

        Dim strCustNumber As String = ""
        Dim strSoldTo As String = ""
        Dim strShipTo As String = ""
        Dim strNotes As String = ""
        Dim lngLineNo As Integer = 1

        Try
            ' blnFirstInLoop was set True just above, so the header query always runs here.
            If blnFirstInLoop Or blnCustMultiple Then
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim sqlHdrCmd As New SqlCommand("SELECT dteRequired, strCustName, strSoldTo, strShipTo, strNotes FROM tblInvoiceDoc WHERE strInvDocID = @SQDocID", cn)
                sqlHdrCmd.Parameters.AddWithValue("@SQDocID", DocNumber)
                Using reader As SqlDataReader = sqlHdrCmd.ExecuteReader
                    ' Throwing here sends control to the Catch, which shows the message and clears
                    ' the form.
                    If Not reader.HasRows Then Throw New ArgumentException("Invoice data could not be found for header record.")

                    'populate header data
                    reader.Read()

                    If blnFirstInLoop Then
                        dtpRequested.Value = CType(reader.Item(0), DateTime)
                        txtCustNumber.Text = CType(reader.Item(1), String)
                        txtCustInfo.Text = CType(reader.Item(2), String)
                        ' Setting this text fires txtShipTo_TextChanged while the grid holds only
                        ' its header row, so nothing is copied into lines here. Each row gets its
                        ' address from strShipTo later.
                        txtShipTo.Text = CType(reader.Item(3), String)
                        txtNotes.Text = CType(reader.Item(4), String)
                    End If

                    ' These copies feed the hidden header columns written on every row in the
                    ' second pass.
                    strCustNumber = CType(reader.Item(1), String)
                    strSoldTo = CType(reader.Item(2), String)
                    strShipTo = CType(reader.Item(3), String)
                    strNotes = CType(reader.Item(4), String)

                    reader.Close()
                End Using

                blnFirstInLoop = False
            End If

            Dim flxRow As C1.Win.C1FlexGrid.Row

            'if all data is fine we can proceed 
            flxRow = flxSales.Rows.Add()
            ' The first row is added before the lines query so that the loop below can reuse it
            ' for the first open line.
            flxRow.Item(1) = DocNumber

            Dim sqlCmd As New SqlCommand
            If (cn.State <> ConnectionState.Open) Then cn.Open()
            sqlCmd.Connection = cn


            ' Returns only lines with positive quantity and type 1 or 11, on an invoice that is
            ' neither history nor reserved, and whose quantity still exceeds what tblShipmentsDT
            ' already holds for that line. QtyToShip is the amount already shipped, not the amount
            ' left.
            sqlCmd.CommandText = "SELECT tblInvoiceDoc.strCustName, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strShipTo, MASTERTABLE.intLineNo, MASTERTABLE.strPartNumber, MASTERTABLE.strPartDesc, MASTERTABLE.decQty, " &
                "(SELECT ISNULL(SUM(decShpQty),0)" &
                " FROM tblShipmentsDT" &
                " WHERE strInvDocID = tblInvoiceDoc.strInvDocID" &
                " AND intLineNo = MASTERTABLE.intLineNo) AS QtyToShip " &
                "FROM tblInvoiceDoc " &
                "INNER JOIN tblInvoiceDocDT AS MASTERTABLE ON tblInvoiceDoc.strInvDocID = MASTERTABLE.strInvDocID " &
                "WHERE MASTERTABLE.decQty > 0" &
                " AND MASTERTABLE.intType IN (1, 11)" &
                " AND tblInvoiceDoc.strInvDocID  = @strInvDocID " &
                " AND tblInvoiceDoc.bitHistoryTrans = 0" &
                " AND tblInvoiceDoc.bitReserved = 0" &
                " AND MASTERTABLE.decQty > (SELECT ISNULL(SUM(decShpQty),0)" &
                " FROM tblShipmentsDT" &
                " WHERE strInvDocID = tblInvoiceDoc.strInvDocID" &
                " AND intLineNo = MASTERTABLE.intLineNo) " &
                "ORDER BY tblInvoiceDoc.strInvDocID, MASTERTABLE.intLineNo"
            sqlCmd.Parameters.AddWithValue("@strInvDocID", DocNumber)

            Dim blnFirstLine As Boolean = True
            Using reader As SqlDataReader = sqlCmd.ExecuteReader
                ' Each open line read gets its own grid row. With no open line the
                ' LineNo cell stays empty, the detail lookup below finds no match, and the Catch
                ' clears the form.
                While reader.Read()
                    If Not blnFirstLine Then
                        flxRow = flxSales.Rows.Add()
                        flxRow.Item(1) = DocNumber
                    End If
                    blnFirstLine = False
                    'line no
                    flxRow.Item(colShipmentsListtblShipmentsDT.LineNo) = Format(CType(reader.Item(3), Integer), "#,##0")

                    'part number and description
                    flxRow.Item(colShipmentsListtblShipmentsDT.ItemNo) = CType(reader.Item(4), String)
                    flxRow.Item(colShipmentsListtblShipmentsDT.ItemDesc) = CType(reader.Item(5), String)

                    'Total invoiced and quantity left to ship
                    flxRow.Item(colShipmentsListtblShipmentsDT.BilledQty) = Format(CType(reader.Item(6), Decimal), "#,##0.00")
                    ' Remaining is billed minus already shipped, e.g. 10 billed with 4 shipped
                    ' gives "6.00". The grid holds these values as formatted strings.
                    flxRow.Item(colShipmentsListtblShipmentsDT.RemainingQty) = Format(CType(reader.Item(6) - reader.Item(7), Decimal), "#,##0.00")

                End While
                reader.Close()
            End Using

            ' The second pass fills defaults and per-line detail for every data row. lngLineNo
            ' numbers the rows 1, 2, 3 in grid order, independent of the invoice's own line
            ' numbers.
            For intRow As Integer = 1 To flxSales.Rows.Count - 1
            flxRow = flxSales.Rows(intRow)

            'unit of measure
            flxRow.Item(colShipmentsListtblShipmentsDT.UOM) = ""


            'ship qty to user will have a default that is the remaining qty
            flxRow.Item(colShipmentsListtblShipmentsDT.ShipQty) = flxRow.Item(colShipmentsListtblShipmentsDT.RemainingQty)


            'price
            'tax
            flxRow.Item(colShipmentsListtblShipmentsDT.Price) = 0D
            flxRow.Item(colShipmentsListtblShipmentsDT.Tax) = 0D

            'header hidden columns
            flxRow.Item(colShipmentsListtblShipmentsDT.CustNo) = strCustNumber
            flxRow.Item(colShipmentsListtblShipmentsDT.SoldTo) = strSoldTo
            flxRow.Item(colShipmentsListtblShipmentsDT.ShipAddress) = strShipTo
            flxRow.Item(colShipmentsListtblShipmentsDT.ShipNotes) = strNotes

            'sales lines hidden columns
            flxRow.Item(colShipmentsListtblShipmentsDT.InvLineNo) = CDec(lngLineNo)

            If (cn.State <> ConnectionState.Open) Then cn.Open()
            ' The third column is the unit price including tax: line tax divided by quantity plus
            ' the exclusive price, e.g. tax 15 on 10 units at 20.00 gives 21.50. Quantity is
            ' positive for every row the lines query returned. Weight becomes 0 when NULL.
            Dim cmdItmDet As New SqlCommand("SELECT strUnit,decPriceEaExc,((decLineTaxAmt / decQty) + decPriceEaExc),isnull(decItemWeight,0) FROM tblInvoiceDocDT WHERE strInvDocID = @SQDocID AND intLineNo = @SQLineNo", cn)
            cmdItmDet.Parameters.AddWithValue("@SQDocID", CStr(flxRow.Item(colShipmentsListtblShipmentsDT.DocNumber)))
            cmdItmDet.Parameters.AddWithValue("@SQLineNo", CInt(flxRow.Item(colShipmentsListtblShipmentsDT.LineNo)))
            Using reader As SqlDataReader = cmdItmDet.ExecuteReader
                If Not reader.HasRows Then Throw New ArgumentException("Invoice data could not be found for lines (detail) record.")

                'Fill Invoice Lines Grid
                reader.Read()
                flxRow.Item(colShipmentsListtblShipmentsDT.UOM) = CType(reader.Item(0), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Price) = CType(reader.Item(1), Decimal)
                flxRow.Item(colShipmentsListtblShipmentsDT.Tax) = CType(reader.Item(2), Decimal)
                flxRow.Item(colShipmentsListtblShipmentsDT.ItemWeight) = CType(reader.Item(3), Decimal)

                reader.Close()
            End Using


            If (cn.State <> ConnectionState.Open) Then cn.Open()
            ' Reads the invoice reference and custom header fields, joined to the custom fields of
            ' this one line.
            Dim cmd As New SqlCommand("SELECT tblInvoiceDoc.strReference, tblInvoiceDoc.strField1, tblInvoiceDoc.strField2, tblInvoiceDoc.strField3, tblInvoiceDoc.strField4, tblInvoiceDoc.strField5, tblInvoiceDoc.strField6, " & _
                                                "tblInvoiceDoc.strField7, tblInvoiceDoc.strField8, tblInvoiceDoc.strField9, tblInvoiceDoc.strField10, tblInvoiceDoc.strField11, tblInvoiceDoc.strField12, tblInvoiceDoc.dteField13, tblInvoiceDoc.dteField14, " & _
                                                "tblInvoiceDocDT.strInvField1, tblInvoiceDocDT.strInvField2, tblInvoiceDocDT.strInvField3, tblInvoiceDocDT.strInvField4, tblInvoiceDocDT.strInvField5, tblInvoiceDocDT.strInvField6, " & _
                                                "tblInvoiceDocDT.strLineField1, tblInvoiceDocDT.strLineField2, tblInvoiceDocDT.strLineField3, tblInvoiceDocDT.strLineField4, tblInvoiceDocDT.strLineField5, tblInvoiceDocDT.strLineField6, " & _
                                                "tblInvoiceDocDT.strLineField7, tblInvoiceDocDT.strLineField8, tblInvoiceDocDT.strLineField9, tblInvoiceDocDT.strLineField10, tblInvoiceDocDT.strLineField11, tblInvoiceDocDT.strLineField12 " & _
                                            "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                                            "WHERE tblInvoiceDocDT.strInvDocID = @SQDocID AND tblInvoiceDocDT.intLineNo = @SQLineNo", cn)
            cmd.Parameters.AddWithValue("@SQDocID", CStr(flxRow.Item(colShipmentsListtblShipmentsDT.DocNumber)))
            cmd.Parameters.AddWithValue("@SQLineNo", CInt(flxRow.Item(colShipmentsListtblShipmentsDT.LineNo)))

            Using reader As SqlDataReader = cmd.ExecuteReader
                If Not reader.HasRows Then Throw New ArgumentException("Invoice data could not be found for lines (detail) record.")

                'Fill Invoice Lines Grid
                reader.Read()

                ' The invoice reference goes into CustOrderNo. A NULL in any column read here
                ' fails its cast and sends control to the Catch, which clears the form.
                flxRow.Item(colShipmentsListtblShipmentsDT.CustOrderNo) = CType(reader.Item(0), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field1) = CType(reader.Item(1), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field2) = CType(reader.Item(2), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field3) = CType(reader.Item(3), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field4) = CType(reader.Item(4), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field5) = CType(reader.Item(5), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field6) = CType(reader.Item(6), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field7) = CType(reader.Item(7), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field8) = CType(reader.Item(8), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field9) = CType(reader.Item(9), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field10) = CType(reader.Item(10), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field11) = CType(reader.Item(11), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field12) = CType(reader.Item(12), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field13) = CType(reader.Item(13), Date)
                flxRow.Item(colShipmentsListtblShipmentsDT.Field14) = CType(reader.Item(14), Date)

                'Line
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField1) = CType(reader.Item(15), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField2) = CType(reader.Item(16), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField3) = CType(reader.Item(17), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField4) = CType(reader.Item(18), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField5) = CType(reader.Item(19), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField6) = CType(reader.Item(20), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField7) = CType(reader.Item(21), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField8) = CType(reader.Item(22), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField9) = CType(reader.Item(23), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField10) = CType(reader.Item(24), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField11) = CType(reader.Item(25), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField12) = CType(reader.Item(26), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField13) = CType(reader.Item(27), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField14) = CType(reader.Item(28), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField15) = CType(reader.Item(29), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField16) = CType(reader.Item(30), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField17) = CType(reader.Item(31), String)
                flxRow.Item(colShipmentsListtblShipmentsDT.LineField18) = CType(reader.Item(32), String)

                reader.Close()
            End Using


            lngLineNo += 1

            'Total Weight
            decTotalWeight += CType(Math.Round(flxRow.Item(colShipmentsListtblShipmentsDT.ItemWeight) * flxRow.Item(colShipmentsListtblShipmentsDT.ShipQty), 3), Decimal)
            Next

            ' LockDownAfterRecord runs first, and the lines after it re-enable the shipment fields
            ' for editing. Ship-to stays read-only for multi-customer loads, so edits there are
            ' not copied onto every row.
            LockDownAfterRecord()
            If Not blnCustMultiple Then txtShipTo.ReadOnly = False
            dtpRequested.Enabled = True
                txtReference.ReadOnly = False
                dtpDocDate.Enabled = True
                cboType.Enabled = True
                txtTrackingNo.ReadOnly = False
                txtWaybillNo.ReadOnly = False
                nudWeight.Enabled = True
                nudWidth.Enabled = True
                nudHeight.Enabled = True
                nudDeep.Enabled = True
                nudCube.Enabled = True
            nudVolWeightCL.Enabled = True
            nudFactorCL.Enabled = True
            txtUnitOfMeasureCL.Enabled = True
            cmdCalcCube.Enabled = True
                txtNotes.ReadOnly = False
                cmdDelVehicle.Enabled = True
                cmdDelDriver.Enabled = True
                btnRecord.Enabled = True
                ' Adjust, remove and record navigation stay off while this loaded shipment is
                ' being edited.
                btnAdjust.Enabled = False
                btnConvert.Enabled = True

            mnuFileRemove.Enabled = False
            mnuNavPrevious.Enabled = False
            mnuNavNext.Enabled = False

            flxSales.AllowEditing = True
            ' Uses the total gathered in the loop rather than calling CalculateWeight.
            nudWeight.Value = decTotalWeight

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Exit Sub skips the resets and the description lookup after the Try. The Finally
            ' still closes the connection and turns redraw back on.
            Call ClearForm(True)
            Exit Sub
        Finally
            Try
                If (cn.State) Then cn.Close()
            Catch
            End Try
            flxSales.Redraw = True

        End Try

        blnPosted = False
        blnAdjusting = False
        ' Runs after Redraw is back on, so row heights fit the loaded text.
        flxSales.AutoSizeRows()

        ' Refreshes strCustomerName for the newly loaded customer number, opening cn again because
        ' the Finally above closed it.
        GetCustomerDescription()

    End Sub

#End Region


End Class
End Namespace
