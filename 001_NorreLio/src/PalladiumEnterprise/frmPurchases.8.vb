' Handles a button click in a cell of the purchase-document line grid by opening the helper dialog
' for that column and writing its result back into the row. Column 1 picks an item, 3 a bin, 4
' dimensions, 5 the bin picker, 2 the extended description, 10 the per-price-list selling prices,
' 12 a tax code, 13 the tax amounts, and 47 the serial numbers. The branches share the form's
' connection `cn`: each one opens it only when it is not already open and closes it in its own
' Finally block. They also share three price lists and several picker fields, and these keep their
' state across clicks.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    'Handle the cell button for the appropriate one
    Private Sub flxPurchases_CellButtonClick(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPurchases.CellButtonClick
        ' Without a vendor number no dialog opens at all. This check sits before the Try, so the
        ' Finally that calls ValidateGridAddNewIfNeeded does not run for this exit.
        If Len(txtVendNumber.Text) = 0 Then Exit Sub

        Try
            If e.Col = 1 Then
                ' In the two automatic reference modes, a click on a part cell that already has a
                ' value, while blnGridInvExists is set, is swallowed once. The flag is cleared
                ' here, so the next click on the cell goes on to open the picker.
                If ((ReferenceProcessDocsPurchases = Settings.mEnums.PL_Processing.AutomaticSourceReference) Or (ReferenceProcessDocsPurchases = Settings.mEnums.PL_Processing.AutomaticReferenceSource)) AndAlso (Len(flxPurchases(e.Row, e.Col)) > 0 And blnGridInvExists = True) Then
                    blnGridInvExists = False
                    Exit Sub
                End If

                'Check if row is selected. If so no edit is allowed
                If AllowSerialLotRowChange(e.Row) = False Then
                    flxPurchases.FinishEditing(True)
                    Exit Sub
                End If

                'Show the item picker
                Dim strCustElement As String
                ' The picker filters by the document vendor unless an earlier pick left a
                ' different vendor filter in strPickerVendor.
                strCustElement = txtVendNumber.Text
                If strPickerVendor <> "" Then
                    strCustElement = strPickerVendor
                End If

                Dim frmPartPick As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemServiceAndJournal, strCustElement, strAutoSearch, False, "REGULAR", "", False, True, "", False, "")
                ' strAutoSearch seeds only this one picker. It is cleared at once so that later
                ' clicks open with no search text.
                strAutoSearch = ""
                frmPartPick.ShowList = True

                ' On cancel, focus goes back to the grid. The cell selection ends on column 1 of
                ' the last row, passing through column 3 first.
                If frmPartPick.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                    flxPurchases.Focus()
                    flxPurchases.Select(flxPurchases.Rows.Count - 1, 3, True)
                    flxPurchases.Select(flxPurchases.Rows.Count - 1, 1, True)
                    Exit Sub
                End If

                ' This remembers the vendor filter the user chose, so the next item picker opens
                ' with it (see the check above).
                strPickerVendor = frmPartPick.cboFilterCustVendNum.Text
                ' PopulateResultsToGrid copies the chosen item into this row. The picker is only
                ' disposed after this call, because the results are read from its controls.
                PopulateResultsToGrid(e.Row, e.Col, frmPartPick)

                frmPartPick.Dispose()
                blnGridEntered = False
                blnGridInvExists = False

                'Select the picked bin, if column is 3
            ElseIf e.Col = 3 Then
                ' A bin can only be chosen once the row has a part, since the part is passed to
                ' the location picker.
                If Len(CStr(flxPurchases.Item(e.Row, 1))) = 0 Then Exit Sub

                'Check if row is selected. If so no edit is allowed
                If AllowSerialLotRowChange(e.Row) = False Then
                    Exit Sub
                End If

                ' The location picker receives the part from column 1 and the value in column 22.
                Dim frmBin As New frmInvLocationPicker(flxPurchases.Item(e.Row, 1), True, flxPurchases.Item(e.Row, 22), False)
                If frmBin.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                ' Only the first selected list item is used. The same text also becomes
                ' strDefaultInvLocation, the form's remembered default bin.
                flxPurchases.Item(e.Row, 3) = frmBin.lvwInventory.SelectedItems(0).Text
                strDefaultInvLocation = frmBin.lvwInventory.SelectedItems(0).Text

                ' GetWarehouseDetails runs after the new bin is in column 3, because it works from
                ' the row's current values.
                GetWarehouseDetails(e.Row)

                ' Only invoices and returns check stock in the bin. The bin contents are reloaded
                ' first unless column 22 is 5; the load passes the part, the bin, column 60 and
                ' the document number.
                If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                    If CInt(flxPurchases.Item(e.Row, 22)) <> 5 Then getAllBinItems(flxPurchases.Item(e.Row, 1), flxPurchases.Item(e.Row, 3), flxPurchases.Item(e.Row, 60), txtDocNumber.Text)

                    CheckQtyAvailableInBin(e.Row)
                End If

                ' Column 48 marks a serial-tracked line. Its Rows.UserData holds the line's
                ' clSerialNumbers collection, whose entries carry current values and a parked copy
                ' in the Old* properties.
                If flxPurchases.Item(e.Row, 48) Then
                    Dim oListLine As clSerialNumbers = flxPurchases.Rows(e.Row).UserData

                    If Not oListLine Is Nothing Then
                        ' A non-empty OldLocation on the first entry means an earlier bin change
                        ' parked the serial numbers. They are restored only if the user has
                        ' returned to that same bin, compared case-insensitively. If the user
                        ' picked some other bin, the parked values stay as they are and nothing
                        ' else changes.
                        If oListLine(0).OldLocation.Length > 0 Then
                            'Check if the bins selected are the same before assigning old numbers
                            If StrComp(oListLine(0).OldLocation, flxPurchases.Item(e.Row, 3), CompareMethod.Text) = 0 Then
                                flxPurchases.Item(e.Row, 47) = "Assigned"

                                'Restore the old serial numbers
                                Dim decManualQuantityEntered As Decimal
                                decManualQuantityEntered = 0
                                ' Each parked value is copied back and the Old* fields are reset
                                ' to their blank defaults. This keeps the OldLocation test above
                                ' false until the next park.
                                For intCounter As Integer = 1 To oListLine.Count
                                    oListLine(intCounter - 1).SerialNumber = oListLine(intCounter - 1).OldSerialNumber
                                    oListLine(intCounter - 1).Location = oListLine(intCounter - 1).OldLocation
                                    oListLine(intCounter - 1).Quantity = oListLine(intCounter - 1).OldQuantity
                                    oListLine(intCounter - 1).ExpiryDate = oListLine(intCounter - 1).OldExpiryDate
                                    oListLine(intCounter - 1).LastDoc = oListLine(intCounter - 1).OldLastDoc
                                    oListLine(intCounter - 1).LastStatus = oListLine(intCounter - 1).OldLastStatus
                                    oListLine(intCounter - 1).SerialLotType = oListLine(intCounter - 1).OldSerialLotType
                                    oListLine(intCounter - 1).LineNumber = oListLine(intCounter - 1).OldLineNumber

                                    'Reset the Old number to blank
                                    oListLine(intCounter - 1).OldSerialNumber = ""
                                    oListLine(intCounter - 1).OldLocation = ""
                                    oListLine(intCounter - 1).OldQuantity = 1
                                    oListLine(intCounter - 1).OldExpiryDate = Date.Now
                                    oListLine(intCounter - 1).OldLastDoc = ""
                                    oListLine(intCounter - 1).OldLastStatus = modApplicationAdministration.enuSerialCheckOutStatuses.Deactivated
                                    oListLine(intCounter - 1).OldSerialLotType = 0
                                    oListLine(intCounter - 1).OldLineNumber = 0

                                    ' The restored quantities are summed. For example, three
                                    ' entries of quantity 1 give 3, and that total replaces the
                                    ' line quantity in column 4 if it differs.
                                    decManualQuantityEntered = decManualQuantityEntered + oListLine(intCounter - 1).Quantity
                                Next intCounter

                                If decManualQuantityEntered <> CDec(flxPurchases.Item(e.Row, 4)) Then
                                    flxPurchases.Item(e.Row, 4) = decManualQuantityEntered
                                End If
                            End If
                        Else
                            ' No parked data exists yet, so the current serials are parked and
                            ' blanked, and the line is marked "Unassigned".
                            If flxPurchases.Item(e.Row, 48) Then flxPurchases.Item(e.Row, 47) = "Unassigned"

                            'Get the serial lot type
                            Dim intSerialLotType As Integer
                            ' The default of 1 stays in place if the lookup below throws before it
                            ' assigns a value.
                            intSerialLotType = 1
                            Try
                                If cn.State <> ConnectionState.Open Then cn.Open()

                                ' Reads the part's serial type code through its serial-type
                                ' definition. ISNULL turns a null type into 0.
                                Dim cmdPartDetail As New SqlClient.SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0) FROM tblInv (NOLOCK) INNER JOIN tblInvSerialTypes (NOLOCK) ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
                                cmdPartDetail.Parameters.AddWithValue("@SQPart", flxPurchases.Item(e.Row, 1))

                                ' ExecuteScalar's object result is converted implicitly to Integer
                                ' here.
                                intSerialLotType = cmdPartDetail.ExecuteScalar
                            Catch exp As Exception
                                ' A lookup failure is reported but does not stop the parking loop
                                ' below, which then runs with the current intSerialLotType.
                                ErrorDialog.Show(exp, Me, False)
                            Finally
                                Try
                                    ' Errors while closing are swallowed, so a close failure
                                    ' cannot hide the original error or abort the click.
                                    If cn.State <> ConnectionState.Closed Then cn.Close()
                                Catch exp1 As Exception
                                End Try
                            End Try

                            'Clear the serial numbers
                            For intCounter As Integer = 1 To oListLine.Count
                                ' Parking copies every current value into its Old* counterpart
                                ' before the current values are cleared. The restore branch above
                                ' depends on this copy.
                                oListLine(intCounter - 1).OldSerialNumber = oListLine(intCounter - 1).SerialNumber
                                oListLine(intCounter - 1).OldLocation = oListLine(intCounter - 1).Location
                                oListLine(intCounter - 1).OldQuantity = oListLine(intCounter - 1).Quantity
                                oListLine(intCounter - 1).OldExpiryDate = oListLine(intCounter - 1).ExpiryDate
                                oListLine(intCounter - 1).OldLastDoc = oListLine(intCounter - 1).LastDoc
                                oListLine(intCounter - 1).OldLastStatus = oListLine(intCounter - 1).LastStatus
                                oListLine(intCounter - 1).OldSerialLotType = oListLine(intCounter - 1).SerialLotType
                                oListLine(intCounter - 1).OldLineNumber = oListLine(intCounter - 1).LineNumber


                                oListLine(intCounter - 1).SerialNumber = ""
                                oListLine(intCounter - 1).Location = ""
                                ' A blanked entry gets quantity 0 for a Serial part and 1 for any
                                ' other type. Every entry also takes the type code just read.
                                If intSerialLotType = modApplicationAdministration.enuSerialNumberType.Serial Then
                                    oListLine(intCounter - 1).Quantity = 0
                                Else
                                    oListLine(intCounter - 1).Quantity = 1
                                End If
                                oListLine(intCounter - 1).ExpiryDate = Date.Now
                                oListLine(intCounter - 1).LastDoc = ""
                                oListLine(intCounter - 1).LastStatus = modApplicationAdministration.enuSerialCheckOutStatuses.Deactivated
                                oListLine(intCounter - 1).SerialLotType = intSerialLotType
                                oListLine(intCounter - 1).LineNumber = 0
                            Next intCounter

                            ' RefreshSerialNumbers re-syncs the row's serial display after the
                            ' collection changed.
                            RefreshSerialNumbers(e.Row)
                        End If
                    End If
                End If

                'Show the selected bin, if column is 5
            ElseIf e.Col = 5 Then
                openBinPicker(e.Row)

            ElseIf e.Col = 2 Then 'description
                Dim frmDesc As New frmExtendedDescription

                ' Column 50 holds the extended description as HTML. Convert.ToString turns an
                ' empty cell into an empty string, and the text changes only when the dialog
                ' returns OK.
                frmDesc.txtExtendedDesc.HtmlText = Convert.ToString(flxPurchases.Item(e.Row, 50))
                If frmDesc.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                flxPurchases.Item(e.Row, 50) = frmDesc.txtExtendedDesc.HtmlText

            ElseIf e.Col = 4 Then  'Pick the dimension
                Try
                    ' The connection is opened before LoadDimensions so that it can query. For
                    ' invoices and returns the bin quantity is then checked again, because
                    ' dimensions can change the required stock.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    LoadDimensions(e.Row)

                    If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                        CheckQtyAvailableInBin(e.Row)
                    End If
                Catch errExp As Exception
                    ErrorDialog.Show(errExp, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch errExp As Exception
                    End Try
                End Try

                'Multi price lines
            ElseIf e.Col = 10 Then
                ' The price-list dialog needs a part, and it is skipped when column 22 is 5. It
                ' also opens only for invoices and purchase orders.
                If Len(CStr(flxPurchases.Item(e.Row, 1))) = 0 Then Exit Sub
                If CInt(flxPurchases.Item(e.Row, 22)) = 5 Then Exit Sub

                If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseOrder Then
                    Dim oPurchaseLine As New frmPurchasePriceNew

                    ' The three lists play different roles. lstOldPurchasePrice collects the
                    ' price-list rows loaded for display, lstPurchasePrice keeps one entry per
                    ' part and price list from the last accepted dialog, and lstTempPurchasePrice
                    ' keeps every edited entry so that it can be shown again.
                    If Not IsNothing(lstOldPurchasePrice) And lstOldPurchasePrice.Count <= 0 Then lstOldPurchasePrice = New List(Of ClPurchasePrice)
                    If Not IsNothing(lstPurchasePrice) And lstPurchasePrice.Count <= 0 Then lstPurchasePrice = New List(Of ClPurchasePrice)
                    If Not IsNothing(lstTempPurchasePrice) And lstTempPurchasePrice.Count <= 0 Then lstTempPurchasePrice = New List(Of ClPurchasePrice)

                    'clear row values from the list that may exist
                    If lstOldPurchasePrice.FindIndex(Function(row) row.blnRowValueChanged = True) >= 0 Then
                        lstOldPurchasePrice.RemoveAll(Function(row) row.blnRowValueChanged = True)
                    End If

                    'need to assign the date so that the grid is properly set up
                    oPurchaseLine.DocumentDate = dtpDocDate.Value
                    oPurchaseLine.TransactionType = TransactionType

                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        'For each pricelist for this part.  Add these lines to the grid.  
                        Dim cmdCommand As New SqlClient.SqlCommand("SELECT tblInvPrice.strPricelist " & _
                                                                    ",tblInvPrice.decSelling " & _
                                                                    ",tblPricelists.intPriceListType " & _
                                                                    ",tblPriceListsByDate.dteStartDate " & _
                                                                    ",tblPriceListsByDate.dteFinishDate" & _
                                                                    ",tblInvPrice.uidPriceBasedID" & _
                                                                    " FROM tblInvPrice" & _
                                                                    " INNER JOIN tblPricelists" & _
                                                                    " ON tblInvPrice.strPricelist = tblPricelists.strPricelist" & _
                                                                    " AND tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID" & _
                                                                    " INNER JOIN tblPriceListsByDate ON" & _
                                                                    " tblPriceListsByDate.uidPriceBasedID = tblPricelists.uidPriceBasedID" & _
                                                                    " INNER JOIN tblPriceData" & _
                                                                    " ON tblPriceData.strPricelist = tblPricelists.strPricelist" & _
                                                                    " WHERE(tblInvPrice.strPartNumber = @SQPart)" & _
                                                                    " AND tblPriceData.bitInactive = 0" & _
                                                                    " ORDER BY tblInvPrice.strPricelist", cn)

                        ' The query returns one row per price list for the part in column 1,
                        ' restricted to active price data. Its columns by position are price list,
                        ' selling price, list type, start date, finish date and price-basis id.
                        cmdCommand.Parameters.AddWithValue("@SQPart", CStr(flxPurchases.Item(e.Row, 1)))

                        Using dtrPriceLines As SqlClient.SqlDataReader = cmdCommand.ExecuteReader()

                            While dtrPriceLines.Read
                                ' When multicurrency is on and the vendor's currency differs from
                                ' the home currency, currency-type price lists are left out.
                                If Not (PL_MulticurrencyEnabled = True And StrComp(strVendCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And CInt(dtrPriceLines(2)) = PriceListTp.Currency) Then
                                    Dim PLStartDate As DateTime
                                    Dim PLEndDate As DateTime
                                    Dim CompDate As DateTime

                                    PLStartDate = Convert.ToDateTime(dtrPriceLines(3))
                                    PLEndDate = Convert.ToDateTime(dtrPriceLines(4))
                                    CompDate = dtpDocDate.Value
                                    ' A price list is shown only if the document date falls within
                                    ' its start and finish dates, both inclusive.
                                    If CompDate >= PLStartDate AndAlso CompDate <= PLEndDate Then
                                        Dim decCost As Decimal
                                        Dim decSelling As Decimal
                                        Dim decExchSellPrice As Decimal
                                        Dim dcmMargin As Decimal

                                        dcmMargin = 0

                                        ' The cost offered for every price list is the row's
                                        ' current cost in column 10.
                                        decCost = flxPurchases.Item(e.Row, 10)
                                        decSelling = dtrPriceLines(1)

                                        Dim PriceLine As New ClPurchasePrice
                                        Dim newPriceLine As C1.Win.C1FlexGrid.Row
                                        newPriceLine = oPurchaseLine.flxPurchasePrice.Rows.Add

                                        newPriceLine.Item("strPricelist") = CStr(dtrPriceLines(0))

                                        PriceLine.PriceList = CStr(dtrPriceLines(0))

                                        If PL_MulticurrencyEnabled = True And StrComp(strVendCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                                            ' A zero exchange rate is set to 1 on the form itself,
                                            ' so the division below cannot fail.
                                            If nudExchange.Value = 0 Then
                                                nudExchange.Value = 1
                                            End If

                                            decExchSellPrice = dtrPriceLines(1)

                                            ' For a foreign-currency vendor the listed price is
                                            ' divided by the rate and rounded to 2 places. For
                                            ' example, a price of 150 at rate 1.5 shows as 100.00.
                                            decExchSellPrice = (decExchSellPrice / nudExchange.Value)

                                            decExchSellPrice = Math.Round(decExchSellPrice, 2)

                                            newPriceLine.Item("decSelling") = decExchSellPrice
                                            PriceLine.SellingPrice = decExchSellPrice
                                        Else
                                            newPriceLine.Item("decSelling") = CDec(dtrPriceLines(1))
                                            PriceLine.SellingPrice = CDec(dtrPriceLines(1))
                                        End If

                                        newPriceLine.Item("decCost") = decCost
                                        PriceLine.Cost = decCost

                                        If decSelling <> 0 Then
                                            ' The margin uses decSelling, the price as read,
                                            ' before any exchange division. For example, selling
                                            ' 100 and cost 80 give (100-80)/100*100 = 20.00; a
                                            ' selling price of 0 gives a margin of 0.
                                            dcmMargin = System.Math.Round(((decSelling - decCost) / decSelling) * 100, 2)

                                        Else
                                            dcmMargin = 0

                                        End If

                                        newPriceLine.Item("decMargin") = dcmMargin
                                        newPriceLine.Item("strPartNumber") = CStr(flxPurchases.Item(e.Row, 1))
                                        newPriceLine.Item("uidPriceBasedID") = Convert.ToString(dtrPriceLines(5))
                                        newPriceLine.Item("bitValueChanged") = CBool("False")

                                        PriceLine.Margin = dcmMargin
                                        PriceLine.DocumentDate = dtpDocDate.Value
                                        PriceLine.PartNumber = flxPurchases.Item(e.Row, 1)
                                        PriceLine.uidPriceBasedID = Convert.ToString(dtrPriceLines(5))
                                        PriceLine.blnRowValueChanged = "False"

                                        lstOldPurchasePrice.Add(PriceLine)
                                    End If
                                End If
                            End While

                            dtrPriceLines.Close()
                        End Using

                        ' Earlier edits are applied again to the freshly loaded grid. Each is
                        ' matched by price-basis id and part number. Because the list is walked in
                        ' order, a later edit of the same price list overwrites an earlier one.
                        If Not IsNothing(lstTempPurchasePrice) And lstTempPurchasePrice.Count > 0 Then
                            'See if values were entered.  Edit Purchase Price
                            For intCurrentItemRow As Integer = 0 To lstTempPurchasePrice.Count - 1
                                If lstTempPurchasePrice.Item(intCurrentItemRow).blnRowValueChanged = True Then
                                    'Get values
                                    For intGridRow As Integer = 1 To oPurchaseLine.flxPurchasePrice.Rows.Count - 1
                                        If lstTempPurchasePrice(intCurrentItemRow).uidPriceBasedID = CStr(oPurchaseLine.flxPurchasePrice.Item(intGridRow, "uidPriceBasedID")) And lstTempPurchasePrice(intCurrentItemRow).PartNumber = CStr(oPurchaseLine.flxPurchasePrice.Item(intGridRow, "strPartNumber")) Then
                                            oPurchaseLine.flxPurchasePrice.Item(intGridRow, "decSelling") = lstTempPurchasePrice(intCurrentItemRow).SellingPrice
                                            oPurchaseLine.flxPurchasePrice.Item(intGridRow, "decMargin") = lstTempPurchasePrice(intCurrentItemRow).Margin
                                            ' Reapplied rows are shown as unchanged, so only edits
                                            ' made in this session are flagged when the dialog
                                            ' closes.
                                            oPurchaseLine.flxPurchasePrice.Item(intGridRow, "bitValueChanged") = CBool("False")
                                        End If
                                    Next
                                End If
                            Next
                        End If

                        If oPurchaseLine.ShowDialog(Me) = DialogResult.OK Then
                            Dim intMaxLineCounter As Integer
                            For intMaxLineCounter = 1 To oPurchaseLine.flxPurchasePrice.Rows.Count - 1
                                ' Any existing entry for the same part and price list is removed
                                ' first, so lstPurchasePrice keeps a single entry per pair.
                                Dim Index As Integer = lstPurchasePrice.FindIndex(Function(row) row.PartNumber = oPurchaseLine.flxPurchasePrice.Item(intMaxLineCounter, "strPartNumber") And row.PriceList = oPurchaseLine.flxPurchasePrice.Item(intMaxLineCounter, "strPricelist"))

                                If Index >= 0 Then
                                    lstPurchasePrice.RemoveAt(Index)
                                End If

                                Dim PriceLine As New ClPurchasePrice

                                ' The dialog grid is read by column position, 1 to 7, in the order
                                ' in which the named columns are filled above. Reordering the
                                ' dialog's columns would break this mapping.
                                PriceLine.PriceList = oPurchaseLine.flxPurchasePrice.Item(intMaxLineCounter, 1)
                                PriceLine.SellingPrice = oPurchaseLine.flxPurchasePrice.Item(intMaxLineCounter, 2)
                                PriceLine.Cost = oPurchaseLine.flxPurchasePrice.Item(intMaxLineCounter, 3)
                                PriceLine.Margin = oPurchaseLine.flxPurchasePrice.Item(intMaxLineCounter, 4)
                                PriceLine.DocumentDate = oPurchaseLine.DocumentDate
                                PriceLine.PartNumber = oPurchaseLine.flxPurchasePrice.Item(intMaxLineCounter, 5)
                                PriceLine.uidPriceBasedID = oPurchaseLine.flxPurchasePrice.Item(intMaxLineCounter, 6)
                                PriceLine.blnRowValueChanged = oPurchaseLine.flxPurchasePrice.Item(intMaxLineCounter, 7)

                                lstPurchasePrice.Add(PriceLine)
                            Next

                            'Add all changed lines to a temp list for the edits
                            If lstPurchasePrice.Where(Function(x) x.blnRowValueChanged = True).Count > 0 Then
                                For intMaxLineCounter = 0 To lstPurchasePrice.Count - 1
                                    If lstPurchasePrice.Item(intMaxLineCounter).blnRowValueChanged = True Then
                                        Dim PriceLine As New ClPurchasePrice

                                        PriceLine.PriceList = lstPurchasePrice.Item(intMaxLineCounter).PriceList
                                        PriceLine.SellingPrice = lstPurchasePrice.Item(intMaxLineCounter).SellingPrice
                                        PriceLine.Cost = lstPurchasePrice.Item(intMaxLineCounter).Cost
                                        PriceLine.Margin = lstPurchasePrice.Item(intMaxLineCounter).Margin
                                        PriceLine.DocumentDate = lstPurchasePrice.Item(intMaxLineCounter).DocumentDate
                                        PriceLine.PartNumber = lstPurchasePrice.Item(intMaxLineCounter).PartNumber
                                        PriceLine.uidPriceBasedID = lstPurchasePrice.Item(intMaxLineCounter).uidPriceBasedID
                                        PriceLine.blnRowValueChanged = lstPurchasePrice.Item(intMaxLineCounter).blnRowValueChanged

                                        lstTempPurchasePrice.Add(PriceLine)
                                    End If
                                Next
                            End If
                        End If
                    Catch errExp As Exception
                        ErrorDialog.Show(errExp, Me, False)
                        ' Exit Sub still runs this Finally and the outer Finally, so the
                        ' connection is closed and the grid is validated.
                        Exit Sub
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch errExp As Exception
                        End Try
                    End Try
                End If

                'select a tax code
            ElseIf e.Col = 12 Then
                Dim frmPickTaxCode As New frmTaxCodePicker
                Dim oPickTaxL As Tax.clTaxLine
                Dim i As Integer
                ' The picker lists each code in oTaxCodes with its description as a subitem.
                For i = 0 To oTaxCodes.Count - 1
                    frmPickTaxCode.lvwTaxCode.Items.Add(oTaxCodes.Code(i).Code).SubItems.Add(oTaxCodes.Code(i).Description)
                Next
                If frmPickTaxCode.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                flxPurchases.Item(e.Row, 12) = frmPickTaxCode.lvwTaxCode.SelectedItems(0).Text
                ' Column 15 holds the row's clTaxLine object. Changing its input code lets it
                ' recalculate, and the total tax is written to column 13 only when the line is
                ' valid.
                oPickTaxL = flxPurchases.Item(e.Row, 15)
                oPickTaxL.InputTaxCode = frmPickTaxCode.lvwTaxCode.SelectedItems(0).Text

                If Not oPickTaxL.LineNotValid Then
                    flxPurchases.Item(e.Row, 13) = oPickTaxL.ReturnTotalTax
                End If

            ElseIf e.Col = 13 Then 'select or edit a Tax
                Dim dAmt As Decimal
                ' Column 8 is the amount passed to the tax-line dialog.
                dAmt = flxPurchases.Item(e.Row, 8)

                Dim frmTaxLine1 As New frmTaxLine(dAmt)

                Dim oPickTaxLine As Tax.clTaxLine
                oPickTaxLine = flxPurchases.Item(e.Row, 15)

                Dim intTLR As Integer
                Dim oFRow As C1.Win.C1FlexGrid.Row

                ' The dialog gets one grid row per tax detail line, in the same order. This order
                ' is what lets the write-back below match the rows by index.
                For intTLR = 0 To oPickTaxLine.Count - 1
                    'New line
                    oFRow = frmTaxLine1.flxTaxLine.Rows.Add
                    oFRow.Item(0) = oPickTaxLine.DetailLine(intTLR).DefinitionName

                    ' Any status other than these three leaves the status cell empty.
                    Select Case oPickTaxLine.DetailLine(intTLR).Status
                        Case Tax.modTxFunctions.PL_TaxStatus.TAX_EXEMPT
                            oFRow.Item(1) = "Exempt"
                        Case Tax.modTxFunctions.PL_TaxStatus.TAX_NTX
                            oFRow.Item(1) = "Non Taxable"
                        Case Tax.modTxFunctions.PL_TaxStatus.TAX_TAXABLE
                            oFRow.Item(1) = "Taxable"
                    End Select

                    oFRow.Item(2) = oPickTaxLine.DetailLine(intTLR).Rate
                    oFRow.Item(3) = oPickTaxLine.DetailLine(intTLR).Included
                    oFRow.Item(4) = oPickTaxLine.DetailLine(intTLR).ItemIsExempt
                    oFRow.Item(5) = oPickTaxLine.DetailLine(intTLR).SourceIsExempt

                    'Tax amount calculation
                    oFRow.Item(6) = oPickTaxLine.DetailLine(intTLR).ReturnTaxAmount
                Next

                If frmTaxLine1.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                'Update back the tax lines with the manual entry...
                For i1 As Integer = 0 To oPickTaxLine.Count - 1
                    ' Grid row i1+1 belongs to detail line i1 because row 0 is the header. Column
                    ' 6 is written back as a manually entered tax amount.
                    oPickTaxLine.DetailLine(i1).EnterTaxAmount = CDec(frmTaxLine1.flxTaxLine.Item(i1 + 1, 6))
                Next

                If Not oPickTaxLine.LineNotValid Then
                    flxPurchases.Item(e.Row, 13) = oPickTaxLine.ReturnTotalTax
                End If

            ElseIf e.Col = 47 Then
                ' Serial assignment runs only on a serial-tracked line of an invoice or return
                ' that has a part and a non-zero quantity.
                If flxPurchases.Item(e.Row, 48) = False Then Exit Sub

                If Not (TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns) Then Exit Sub

                'Check if part is set in the line
                If Len(CStr(flxPurchases.Item(e.Row, 1))) = 0 Then Exit Sub

                'Check if quantity is set
                If CDec(flxPurchases.Item(e.Row, 4)) = 0 Then Exit Sub

                RefreshSerialNumbers(e.Row)

            End If
        Catch exp As Exception
            ErrorDialog.Show(exp, Me, False)
            ' Any exception in any branch is reported, then this row's content is cleared and the
            ' part cell is selected, so the user has to enter the line again.
            flxPurchases.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxPurchases.Select(e.Row, 1, True)
        Finally
            ' This runs after every path inside the Try, including the early Exit Subs, so the
            ' grid check, with False as its argument, follows each handled click.
            ValidateGridAddNewIfNeeded(False)
        End Try
    End Sub

End Class
End Namespace
