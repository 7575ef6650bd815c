Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Resources
Imports System.Data.SqlClient
Imports PallComLibDB.clDataBase
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Entities.Purchases
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the edited column and row. blnCancelAssign skips the serial/lot reconciliation after a
    ''' quantity edit, and blnSerialLot suppresses its mismatch warning. blnIgnoreManualTax keeps
    ''' manually captured tax during quantity edits. blnBypassDimensionInvoke skips loading
    ''' dimensions for a new part, and blnLineDiscOveride lets a line discount change without
    ''' authorization. Early exits jump to ExitMetricSub at the end. The function calls itself to
    ''' replay a price or discount edit after an authorization is cancelled.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, _
                                ByVal Row As Integer, _
                                Optional ByVal blnCancelAssign As Boolean = False, _
                                Optional blnSerialLot As Boolean = False, _
                                Optional ByVal blnIgnoreManualTax As Boolean = False, _
                                Optional ByVal blnBypassDimensionInvoke As Boolean = False, _
                                Optional ByVal blnLineDiscOveride As Boolean = False) As Boolean

        ' Cleared on each call so a lookup does not reuse text left by an earlier failed part
        ' search; the not-found branch sets it again just before it opens the lookup.
        strAutoSearch = ""

        ' Nothing is recalculated while the form's Tag marks it as closing or while
        ' blnDontCalcTotals is set; both cases skip even the row resize and approval check at the
        ' end.
        If Me.Tag <> "Closing" Then
            If blnDontCalcTotals = False Then

                Try

                    ' Column 1 holds the part number or a scanned barcode, and entering it
                    ' rebuilds the whole line from the inventory tables.
                    If Col = 1 Then

                        blnDTLinesChanged = True

                        ' Read before the row is cleared, since the clear below would otherwise
                        ' lose the value the user typed.
                        Dim strPartNumber As String = flxPurchases.Item(Row, 1)

                        ' A bulk RFQ row keeps its contents, including the line number in column 0
                        ' that the dimension query further down needs to find the source document
                        ' line.
                        If blnBulkRFQ = False Then
                            'clears row to avoid duplicate info
                            flxPurchases.Rows(Row).Clear(ClearFlags.Content)
                        End If

                        'Used when Serial / Lot items are capture and the user updates the Qty stored in the clSerialNumbers oject
                        intRowId = Row
                        ' Column 60 keeps the row index so serial/lot data captured for this line
                        ' can be matched back to its row.
                        flxPurchases.Item(Row, 60) = intRowId

                        ' An empty part number leaves the row cleared, makes sure a blank line is
                        ' available and jumps straight to the end, which also skips the row resize
                        ' and approval check.
                        If Len(strPartNumber) = 0 Then
                            ValidateGridAddNewIfNeeded()
                            GoTo ExitMetricSub
                        End If


                        Try

                            Dim intImgCount As Integer

                            'Populate part fields
                            If cn.State <> ConnectionState.Open Then cn.Open()

                            ' Both query variants return the same 25 columns in the same order,
                            ' read by index below: 0 buy unit, 1 stock unit, 2 buy-to-stock
                            ' factor, 3 last purchase price, 4 cost on PO, 5 use-last-price flag,
                            ' 6 item type, 7 description, 8 part number, 9 to 14 custom fields, 15
                            ' and 16 serial flags, 17 and 18 vendor price and discount, 19
                            ' extended description, 20 and 21 mass and volumetric weight, 22 unit
                            ' of measure, 23 dimension profile code, 24 dimension flag.
                            Dim sqlPart As New SqlCommand

                            sqlPart.Connection = cn

                            ' In PO sync mode the query has no bitInactive filter, so inactive
                            ' parts are still found; otherwise only active parts match. Either way
                            ' the typed value is tried as the part number and as both barcodes,
                            ' and the vendor join supplies a price and discount only when
                            ' tblInvVend has a row for this part and vendor.
                            If _blnPOSync Then
                                sqlPart.CommandText = "SELECT tblInv.strBuyUnit, tblInv.strStockUnit, tblInv.decBuyToStock, " & _
                                                      "tblInv.decLastPPUnit, tblInv.decCostOnPO, tblInv.bitUseLPPOnPO, " & _
                                                      "tblInv.intType, tblInv.strDesc, tblInv.strPartNumber, " & _
                                                      "tblInv.strField1, tblInv.strField2, tblInv.strField3, " & _
                                                      "tblInv.strField4, tblInv.strField5, tblInv.strField6, " & _
                                                      "tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), " & _
                                                      "tblInvVend.decPrice, tblinvvend.decDiscPerc, tblInv.strExtendedDesc, " & _
                                                      "tblInv.decMass, tblInv.decVolumetricWeight, tblInv.strUnitOfMeasure, " & _
                                                      "tblInv.strDimProCode, ISNULL(tblInvSerialTypes.bitDimensionExist,0) " & _
                                                      "FROM tblInv (NOLOCK) LEFT JOIN tblInvSerialTypes (NOLOCK) ON " & _
                                                      "tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                      "LEFT JOIN tblInvVend (NOLOCK) " & _
                                                      "ON tblInvVend.strPartNumber = tblInv.strPartNumber AND " & _
                                                      "tblInvVend.strVendName = @SQstrVendName " & _
                                                      "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode)"
                            Else
                                sqlPart.CommandText = "SELECT tblInv.strBuyUnit, tblInv.strStockUnit, tblInv.decBuyToStock, " & _
                                                      "tblInv.decLastPPUnit, tblInv.decCostOnPO, tblInv.bitUseLPPOnPO, " & _
                                                      "tblInv.intType, tblInv.strDesc, tblInv.strPartNumber, " & _
                                                      "tblInv.strField1, tblInv.strField2, tblInv.strField3, " & _
                                                      "tblInv.strField4, tblInv.strField5, tblInv.strField6, " & _
                                                      "tblInv.bitInvSerialType, ISNULL(tblInvSerialTypes.bitMethod,0), " & _
                                                      "tblInvVend.decPrice, tblinvvend.decDiscPerc, tblInv.strExtendedDesc, " & _
                                                      "tblInv.decMass, tblInv.decVolumetricWeight, tblInv.strUnitOfMeasure, " & _
                                                      "tblInv.strDimProCode, ISNULL(tblInvSerialTypes.bitDimensionExist,0) " & _
                                                      "FROM tblInv (NOLOCK) LEFT JOIN tblInvSerialTypes (NOLOCK) ON " & _
                                                      "tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                      "LEFT JOIN tblInvVend (NOLOCK) " & _
                                                      "ON tblInvVend.strPartNumber = tblInv.strPartNumber AND " & _
                                                      "tblInvVend.strVendName = @SQstrVendName " & _
                                                      "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " & _
                                                      "AND tblInv.bitInactive = 0"
                            End If

                            ' Outside tools mode, parts are limited by category security. A
                            ' category with no tblInvCatSec rows is open to everyone, and a
                            ' category with rows is open only when one of them names the current
                            ' user. Items of type 5 pass whatever their category. The appended
                            ' text relies on the WHERE clause already present in both variants.
                            If MainForm.blnBPToolsMode = False Then
                                sqlPart.CommandText += " AND (tblInv.strCategory IN (SELECT tblInvCat.strCategory " & _
                                                       "FROM tblInvCat (NOLOCK) " & _
                                                       "LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                                                       "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) " & _
                                                       "FROM tblInvCatSec (NOLOCK) WHERE " & _
                                                       "tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR " & _
                                                       "(ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec (NOLOCK) " & _
                                                       "WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 " & _
                                                       "AND tblInvCatSec.strUserName = @SQUserName)) OR tblInv.intType = 5)"
                                sqlPart.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                            End If
                            ' The same typed text fills both the part and barcode parameters,
                            ' which is what lets a scanned barcode resolve to its part.
                            sqlPart.Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar
                            sqlPart.Parameters.AddWithValue("@SQBarCode", strPartNumber).SqlDbType = SqlDbType.NVarChar
                            ' The vendor join matches strVendName against the text in
                            ' txtVendNumber. When it finds nothing, columns 17 and 18 come back
                            ' null.
                            sqlPart.Parameters.AddWithValue("@SQstrVendName", txtVendNumber.Text).SqlDbType = SqlDbType.NVarChar

                            ' SingleRow reads only the first match, so when a typed value matches
                            ' several parts only one of them is used.
                            Using readerPart As SqlDataReader = sqlPart.ExecuteReader(CommandBehavior.SingleRow)
                                If readerPart.HasRows Then
                                    blnNewLine = True

                                    readerPart.Read()
                                    ' The stored part number replaces whatever was typed, so a
                                    ' scanned barcode becomes the real part number in the grid and
                                    ' in every query that follows.
                                    flxPurchases.Item(Row, 1) = CStr(readerPart.Item(8))
                                    'Used for Barcode
                                    strPartNumber = CStr(readerPart.Item(8))

                                    Dim strExtCost As String = ""
                                    Dim strVendDiscPerc As String = ""

                                    ' Both vendor values are null when the left join finds no
                                    ' vendor row; the empty strings then mean no vendor price and
                                    ' no vendor discount.
                                    If readerPart.IsDBNull(17) = False Then
                                        'Ext Cost
                                        strExtCost = CStr(readerPart.Item(17))
                                    End If

                                    If readerPart.IsDBNull(18) = False Then
                                        'Vendor line discount
                                        strVendDiscPerc = CStr(readerPart.Item(18))
                                    End If

                                    flxPurchases.Item(Row, 7) = CStr(readerPart.Item(0))
                                    flxPurchases.Item(Row, 9) = CStr(readerPart.Item(1))

                                    ' Column 16 is the buy-to-stock factor. Only type 1 items
                                    ' carry a real conversion; every other type gets 1, so its buy
                                    ' and stock quantities stay equal.
                                    If CInt(readerPart.Item(6)) <> 1 Then
                                        flxPurchases.Item(Row, 16) = 1D
                                    Else
                                        flxPurchases.Item(Row, 16) = CDec(readerPart.Item(2))
                                    End If

                                    'Default exchange to 1 if it has no value.
                                    If nudExchange.Value = 0 Then nudExchange.Value = 1

                                    ' When the vendor's currency differs from the home currency
                                    ' and multicurrency is on, the stored prices are divided by
                                    ' the exchange rate and rounded to cents. For example, a last
                                    ' price of 10.00 with a factor of 12 gives 120.00, and at a
                                    ' rate of 15 column 19 becomes 8.00; a cost on PO of 45.00
                                    ' becomes 3.00 in column 20.
                                    If StrComp(strVendCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled Then
                                        Dim decLastPPUnit As Decimal = CDec(readerPart.Item(3) * CDec(readerPart.Item(2)))
                                        decLastPPUnit = CDec(decLastPPUnit / nudExchange.Value)
                                        decLastPPUnit = Math.Round(decLastPPUnit, 2)
                                        flxPurchases.Item(Row, 19) = decLastPPUnit
                                        Dim decCostOnPO As Decimal = CDec(readerPart.Item(4))
                                        decCostOnPO = CDec(decCostOnPO / nudExchange.Value)
                                        decCostOnPO = Math.Round(decCostOnPO, 2)
                                        flxPurchases.Item(Row, 20) = decCostOnPO
                                    Else
                                        ' Without conversion the last purchase price is still
                                        ' multiplied by the factor but not rounded, and the cost
                                        ' on PO is copied as stored.
                                        flxPurchases.Item(Row, 19) = CDec(readerPart.Item(3) * CDec(readerPart.Item(2)))
                                        flxPurchases.Item(Row, 20) = CDec(readerPart.Item(4))
                                    End If

                                    'Handles whether price set to be last purchase price or cost on po
                                    flxPurchases.Item(Row, 21) = CBool(readerPart.Item(5))

                                    ' Column 22 keeps the item type. The branches below treat 1 as
                                    ' inventory and 4 as service, and give every other type a zero
                                    ' price and "Each" units.
                                    flxPurchases.Item(Row, 22) = CInt(readerPart.Item(6))
                                    flxPurchases.Item(Row, 2) = CStr(readerPart.Item(7))
                                    flxPurchases.Item(Row, 23) = CStr(readerPart.Item(9))
                                    flxPurchases.Item(Row, 24) = CStr(readerPart.Item(10))
                                    flxPurchases.Item(Row, 25) = CStr(readerPart.Item(11))
                                    flxPurchases.Item(Row, 26) = CStr(readerPart.Item(12))
                                    flxPurchases.Item(Row, 27) = CStr(readerPart.Item(13))
                                    flxPurchases.Item(Row, 28) = CStr(readerPart.Item(14))
                                    ' Columns 29 to 40 are blanked and the discount and
                                    ' cost-variance columns reset, so nothing from a part entered
                                    ' earlier on this row survives. This matters most for a bulk
                                    ' RFQ row, which was not cleared above.
                                    flxPurchases.Item(Row, 29) = ""
                                    flxPurchases.Item(Row, 30) = ""
                                    flxPurchases.Item(Row, 31) = ""
                                    flxPurchases.Item(Row, 32) = ""
                                    flxPurchases.Item(Row, 33) = ""
                                    flxPurchases.Item(Row, 34) = ""
                                    flxPurchases.Item(Row, 35) = ""
                                    flxPurchases.Item(Row, 36) = ""
                                    flxPurchases.Item(Row, 37) = ""
                                    flxPurchases.Item(Row, 38) = ""
                                    flxPurchases.Item(Row, 39) = ""
                                    flxPurchases.Item(Row, 40) = ""
                                    flxPurchases.Item(Row, 11) = 0D 'Reset Line Discount
                                    flxPurchases.Item(Row, 42) = 0D 'Reset Line Discount Amount
                                    flxPurchases.Item(Row, 43) = False 'flags that a the line is not a costvariance line
                                    flxPurchases.Item(Row, 44) = "" 'CostVariance Table ID
                                    flxPurchases.Item(Row, 45) = "" 'Scrap Variance Table ID

                                    ' Default Serial / Lot Used to unselected
                                    If (TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns) And CBool(readerPart.Item(16)) Then
                                        ' Only invoices and returns whose part has its serial
                                        ' type's method flag set start with the "Unassigned"
                                        ' status and take the serial flag from the part. Every
                                        ' other line gets False in column 48, which turns off the
                                        ' serial/lot reconciliation after quantity edits.
                                        flxPurchases.Item(Row, 47) = "Unassigned"
                                        flxPurchases.Item(Row, 48) = CBool(readerPart.Item(15))
                                    Else
                                        flxPurchases.Item(Row, 48) = False
                                    End If

                                    ' Convert.ToString turns a null extended description into an
                                    ' empty string, where CStr would throw on DBNull.
                                    flxPurchases.Item(Row, 50) = Convert.ToString(readerPart.Item(19))
                                    ' Mass and volumetric weight are multiplied by the
                                    ' buy-to-stock factor, in the same way as the last purchase
                                    ' price above.
                                    flxPurchases.Item(Row, 51) = CDec(readerPart.Item(20) * readerPart.Item(2))
                                    flxPurchases.Item(Row, 52) = CDec(readerPart.Item(21) * readerPart.Item(2))
                                    flxPurchases.Item(Row, 53) = CStr(readerPart.Item(22)) 'Unit Of Measure
                                    flxPurchases.Item(Row, 54) = ""
                                    flxPurchases.Item(Row, 55) = CStr(readerPart.Item(23)) 'Dimension Profile Code
                                    flxPurchases.Item(Row, 57) = CBool(readerPart.Item(24))

                                    ' Column 43 was set to False just above, so a freshly
                                    ' looked-up part always gets a new line GUID in column 58.
                                    If CBool(flxPurchases.Item(Row, 43)) = False Then
                                        flxPurchases.Item(Row, 58) = Guid.NewGuid
                                    End If

                                    ' On processing documents the part's scaled mass and
                                    ' volumetric weight are added to the running totals in
                                    ' nudWeightCL and nudVolumetricCL each time a part is entered.
                                    If blnActivateProcessingDoc Then
                                        nudWeightCL.Value = CDec(nudWeightCL.Value + (readerPart.Item(20) * readerPart.Item(2)))
                                        nudVolumetricCL.Value = CDec(nudVolumetricCL.Value + (readerPart.Item(21) * readerPart.Item(2)))
                                    End If

                                    ' The reader is closed before more commands run, because a
                                    ' SqlConnection without multiple active result sets allows
                                    ' only one open reader at a time.
                                    readerPart.Close()

                                    ' Column 62 keeps a copy of the location first assigned to the
                                    ' line.
                                    flxPurchases.Item(Row, 3) = FetchInvLocation(strPartNumber)
                                    flxPurchases.Item(Row, 62) = flxPurchases.Item(Row, 3)

                                    Dim decExtCost As Decimal = 0

                                    ' A vendor price that is missing or does not parse leaves
                                    ' decExtCost at 0, which the price choice below treats as
                                    ' having no vendor price.
                                    If strExtCost.Length > 0 Then
                                        Decimal.TryParse(strExtCost, decExtCost)
                                    End If

                                    ' Returns, and invoices whose document number starts with
                                    ' "DN", are entered with negative quantities and amounts; all
                                    ' other documents use positive ones.
                                    If TransactionType = PurchaseType.PurchaseReturns Or (TransactionType = PurchaseType.PurchaseInvoice And txtDocNumber.Text.StartsWith("DN")) Then
                                        If CInt(flxPurchases.Item(Row, 22)) = 1 Then
                                            'Handles Inventory Return Lines
                                            flxPurchases.Item(Row, 4) = 1D * -1
                                            ' The stock quantity is the negated buy-to-stock
                                            ' factor, matching one buy unit being returned.
                                            flxPurchases.Item(Row, 8) = CDec(flxPurchases.Item(Row, 16)) * -1
                                            'Determine which price should be used when there is no Serial No Price.
                                            If decExtCost > 0 Then
                                                ' The unit price is the vendor price when it is
                                                ' positive, otherwise the last purchase price when
                                                ' column 21 asks for it, otherwise the cost on PO.
                                                ' For example, with no vendor price, the flag set
                                                ' and 8.00 in column 19, the price is 8.00 and the
                                                ' return's line total is -8.00.
                                                flxPurchases.Item(Row, 10) = decExtCost
                                            ElseIf CBool(flxPurchases.Item(Row, 21)) Then
                                                flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 19))
                                            Else
                                                flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 20))
                                            End If
                                            ' The line total starts as the negated price for the
                                            ' single unit; CalculateLineTotal rebuilds it when a
                                            ' vendor discount is applied.
                                            flxPurchases.Item(Row, 14) = CDec(flxPurchases.Item(Row, 10)) * -1

                                            'Apply the vendor line discount
                                            If strVendDiscPerc <> "" Then
                                                flxPurchases.Item(Row, 11) = CDec(strVendDiscPerc)
                                                CalculateLineTotal(Row)
                                            End If

                                            'Recalculate the totals.
                                            CalcTotals()
                                        ElseIf CInt(flxPurchases.Item(Row, 22)) = 4 Then
                                            'Handles Service Return Lines
                                            flxPurchases.Item(Row, 4) = 1D * -1
                                            ' Service lines carry no conversion, so the stock
                                            ' quantity is a plain -1 next to the buy quantity.
                                            flxPurchases.Item(Row, 8) = 1D * -1
                                            'Determine which price should be used when there is no Serial No Price.
                                            If decExtCost > 0 Then
                                                flxPurchases.Item(Row, 10) = decExtCost
                                            ElseIf CBool(flxPurchases.Item(Row, 21)) = True Then
                                                flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 19))
                                            Else
                                                flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 20))
                                            End If
                                            flxPurchases.Item(Row, 14) = CDec(flxPurchases.Item(Row, 10)) * -1

                                            'Apply the vendor line discount
                                            If strVendDiscPerc <> "" Then
                                                flxPurchases.Item(Row, 11) = CDec(strVendDiscPerc)
                                                CalculateLineTotal(Row)
                                            End If

                                            'Recalculate the totals.
                                            CalcTotals()
                                        Else
                                            'For any other scenario
                                            flxPurchases.Item(Row, 4) = 1D * -1
                                            flxPurchases.Item(Row, 8) = 1D * -1
                                            ' Any other item type enters with a zero price and
                                            ' total and "Each" as both units, replacing the units
                                            ' read from the part.
                                            flxPurchases.Item(Row, 10) = 0D
                                            flxPurchases.Item(Row, 14) = 0D

                                            flxPurchases.Item(Row, 7) = "Each"
                                            flxPurchases.Item(Row, 9) = "Each"
                                            'Recalculate the totals.
                                            CalcTotals()
                                        End If
                                    Else
                                        If CInt(flxPurchases.Item(Row, 22)) = 1 Then
                                            ' Column 61 is set to 1 only on forward documents for
                                            ' inventory lines.
                                            flxPurchases.Item(Row, 4) = 1D
                                            flxPurchases.Item(Row, 61) = 1D
                                            flxPurchases.Item(Row, 8) = CDec(flxPurchases.Item(Row, 16))
                                            If decExtCost > 0 Then
                                                flxPurchases.Item(Row, 10) = decExtCost
                                            ElseIf CBool(flxPurchases.Item(Row, 21)) Then
                                                flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 19))
                                            Else
                                                flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 20))
                                            End If
                                            flxPurchases.Item(Row, 14) = CDec(flxPurchases.Item(Row, 10))

                                            'Apply the vendor line discount
                                            If strVendDiscPerc <> "" Then
                                                flxPurchases.Item(Row, 11) = CDec(strVendDiscPerc)
                                                CalculateLineTotal(Row)
                                            End If

                                            'Recalculate the totals.
                                            CalcTotals()
                                        ElseIf CInt(flxPurchases.Item(Row, 22)) = 4 Then
                                            flxPurchases.Item(Row, 4) = 1D
                                            flxPurchases.Item(Row, 8) = 1D
                                            If decExtCost > 0 Then
                                                flxPurchases.Item(Row, 10) = decExtCost
                                            ElseIf CBool(flxPurchases.Item(Row, 21)) Then
                                                flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 19))
                                            Else
                                                flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 20))
                                            End If
                                            flxPurchases.Item(Row, 14) = CDec(flxPurchases.Item(Row, 10))

                                            'Apply the vendor line discount
                                            If strVendDiscPerc <> "" Then
                                                flxPurchases.Item(Row, 11) = CDec(strVendDiscPerc)
                                                CalculateLineTotal(Row)
                                            End If

                                            'Recalculate the totals.
                                            CalcTotals()
                                        Else
                                            flxPurchases.Item(Row, 4) = 1D
                                            flxPurchases.Item(Row, 8) = 1D
                                            flxPurchases.Item(Row, 10) = 0D
                                            flxPurchases.Item(Row, 14) = 0D

                                            flxPurchases.Item(Row, 7) = "Each"
                                            flxPurchases.Item(Row, 9) = "Each"
                                            'Recalculate the totals.
                                            CalcTotals()
                                        End If
                                    End If
                                    ' blnNewLine is True only while the lookup builds the line;
                                    ' the price check in the column 10 branch does not prompt
                                    ' while it is set. The success path also sets blnGridEntered,
                                    ' which the Finally block uses for navigation.
                                    blnNewLine = False

                                    ' Used for Copy PO Functionality
                                    blnGridEntered = True

                                Else
                                    ' When no permitted part matches, the row is cleared with a
                                    ' beep. Unless a discount line is being processed, the lookup
                                    ' opens through the cell-button handler with the typed text as
                                    ' its search.
                                    readerPart.Close()
                                    Beep()
                                    flxPurchases.Rows(Row).Clear(ClearFlags.Content)
                                    flxPurchases.Select(Row, 1)

                                    If blnDiscountLine = False Then
                                        Dim eventsellen As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                                        strAutoSearch = strPartNumber
                                        flxPurchases_CellButtonClick(Nothing, eventsellen)
                                    End If

                                    GoTo ExitMetricSub
                                End If
                                ' For invoices and returns, bin stock for the part at its location
                                ' is loaded and matching entries for this part, location and
                                ' document are removed from listInvBinExtRowId. Type 5 items skip
                                ' that load, but every line still runs the bin availability check.
                                If TransactionType = PurchaseType.PurchaseReturns Or TransactionType = PurchaseType.PurchaseInvoice Then
                                    If CInt(flxPurchases.Item(Row, 22)) <> 5 Then
                                        getAllBinItems(CStr(flxPurchases.Item(Row, 1)), CStr(flxPurchases.Item(Row, 3)), Row, txtDocNumber.Text)
                                        listInvBinExtRowId.RemoveAll(Function(p) p.strPartnumber = CStr(flxPurchases.Item(Row, 1)) And _
                                                                          p.strLocName = CStr(flxPurchases.Item(Row, 3)) And _
                                                                          p.strDocId = txtDocNumber.Text)
                                    End If
                                    CheckQtyAvailableInBin(Row)
                                End If
                                readerPart.Close()
                            End Using

                            ' The connection is reopened if it is no longer open, because the
                            ' image, tax and dimension queries below all share cn.
                            If cn.State <> ConnectionState.Open Then cn.Open()

                            ' Clearing UserData drops any serial/lot collection attached to the
                            ' row for a previous part.
                            flxPurchases.Rows(Row).UserData = Nothing

                            Dim cmdImgCount As New SqlCommand("SELECT ISNULL(COUNT(*), 0) " & _
                                                              "FROM tblInvImg (NOLOCK) " & _
                                                              "WHERE strPartNumber = @SQPart", cn)

                            cmdImgCount.Parameters.AddWithValue("@SQPart", strPartNumber)

                            Dim objResult As Object = cmdImgCount.ExecuteScalar

                            intImgCount = 0

                            ' The image count also sets btnViewImages, so the button follows the
                            ' last part entered. If the result does not parse, both are left as
                            ' they were.
                            If Integer.TryParse(objResult.ToString, intImgCount) Then
                                flxPurchases.Item(Row, 49) = intImgCount
                                btnViewImages.Enabled = intImgCount > 0
                            End If

                            ' When tax is set up, each tax name listed for the part in tblInvEx
                            ' becomes an exemption. A new clTaxLine is built from the form's tax
                            ' codes, the vendor's exemptions and these part exemptions, and starts
                            ' from the form-level strTaxCode.
                            If oTaxCodes.TaxNotSetup = False Then
                                Dim clE As New clTaxExemptions
                                Dim cmdTaxCode As New SqlCommand("SELECT strTaxName " & _
                                                                  "FROM tblInvEx (NOLOCK) " & _
                                                                  "WHERE strPartNumber = @SQPart", cn)

                                cmdTaxCode.Parameters.AddWithValue("@SQPart", strPartNumber)

                                Using reader As SqlDataReader = cmdTaxCode.ExecuteReader()
                                    While reader.Read
                                        'Create Exemption line
                                        clE.Add(CStr(reader(0)))
                                    End While
                                    reader.Close()
                                End Using

                                flxPurchases.Item(Row, 12) = strTaxCode

                                Dim Tx As New clTaxLine(oTaxCodes, oVendorExemptions, clE)

                                Tx.InputTaxCode = strTaxCode

                                'Add tax object to line
                                flxPurchases.Item(Row, 15) = Tx

                                'Check if tax is included
                                If Tx.ReturnTaxIncluded Then
                                    ' For tax-inclusive codes the unit price is grossed up from
                                    ' the absolute line total, and the total is re-signed by
                                    ' document direction. For example, -100.00 on a return at a 15
                                    ' percent rate gives tax 15.00, a price of 115.00 and a line
                                    ' total of -115.00.
                                    Dim decNewPrice As Decimal, decTaxAmount As Decimal
                                    decNewPrice = (CDec(flxPurchases.Item(Row, 14)))
                                    If decNewPrice < 0 Then decNewPrice *= -1
                                    decTaxAmount = (decNewPrice * (Tx.ReturnTotalRate / 100))
                                    flxPurchases.Item(Row, 10) = Math.Round(decTaxAmount + decNewPrice, 2)

                                    If TransactionType = PurchaseType.PurchaseReturns Or (TransactionType = PurchaseType.PurchaseInvoice And txtDocNumber.Text.StartsWith("DN")) Then
                                        flxPurchases.Item(Row, 14) = (CDec(flxPurchases.Item(Row, 10)) * -1)
                                    Else
                                        flxPurchases.Item(Row, 14) = (CDec(flxPurchases.Item(Row, 10)))
                                    End If
                                End If
                            Else
                                flxPurchases.Item(Row, 12) = ""
                            End If

                            ' The tax amount in column 13 comes from the tax line only when the
                            ' line is valid; otherwise the column keeps whatever it held.
                            If oTaxCodes.TaxNotSetup = False Then

                                Try
                                    Dim cTx As clTaxLine = CType(flxPurchases.Item(Row, 15), clTaxLine)

                                    'back up code for the Processing Doc within Sales & Purchases Modules (Getting Automatic Tax instead)
                                    cTx.InputLineAmount = CDec(flxPurchases.Item(Row, 14))

                                    cTx.InputTaxCode = CStr(flxPurchases.Item(Row, 12))

                                    If cTx.LineNotValid = False Then flxPurchases.Item(Row, 13) = cTx.ReturnTotalTax

                                Catch ex As Exception
                                    Throw ex
                                End Try

                            End If

                            ' Unless bypassed, a bulk RFQ copies the dimension lines stored for
                            ' its source document line. Other documents call LoadDimensions only
                            ' when the part's dimension profile is flagged to auto-invoke.
                            If blnBypassDimensionInvoke = False Then
                                If blnBulkRFQ = True Then
                                    Dim cmdDimensions As New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing " & _
                                                                        "FROM tblInvoiceDocPDimensions (NOLOCK) " & _
                                                                        "WHERE strInvPDocID = @SQstrInvPDocID AND intDocLineNo = @SQintDocLineNo", cn)

                                    cmdDimensions.Parameters.AddWithValue("@SQstrInvPDocID", strBulkRFQDocNumber)

                                    ' Column 0 is the document line number; it is still present
                                    ' because bulk RFQ rows are not cleared on a part change.
                                    cmdDimensions.Parameters.AddWithValue("@SQintDocLineNo", CInt(flxPurchases.Item(Row, 0)))
                                    Using reader As SqlDataReader = cmdDimensions.ExecuteReader()

                                        If reader.HasRows Then
                                            ' A new GUID in column 56 links this row to the
                                            ' LineDimensionProfile added to DimensionsList. Each
                                            ' row read becomes one Dimensions entry with its line,
                                            ' column, value, heading and display settings.
                                            flxPurchases.Item(Row, 56) = Guid.NewGuid

                                            Dim clDL As New LineDimensionProfile
                                            clDL.DocGUID = CType(flxPurchases.Item(Row, 56), Guid)

                                            While reader.Read
                                                'Create dimension line
                                                Dim clDim As New Dimensions
                                                clDim.LineNo = CInt(reader(0))
                                                clDim.ColNo = CInt(reader(1))
                                                clDim.Value = CDec(reader(2))
                                                clDim.ColHeading = CStr(reader(3))
                                                clDim.Visible = CBool(reader(4))
                                                clDim.AllowEditing = CBool(reader(5))

                                                clDL.ProfileItems.Add(clDim)
                                            End While

                                            DimensionsList.Add(clDL)

                                        End If

                                    End Using
                                Else

                                    Dim cmdTable2 As New SqlCommand("SELECT bitAutoInvoke FROM tblDimensionProfiles (NOLOCK) " & _
                                                                    "WHERE strDimProCode = @SQstrDimProCode", cn)

                                    cmdTable2.Parameters.AddWithValue("@SQstrDimProCode", flxPurchases.Item(Row, 55))

                                    ' A profile code with no row in tblDimensionProfiles makes
                                    ' ExecuteScalar return Nothing, which CBool turns into False,
                                    ' so no dimensions are loaded.
                                    If CBool(cmdTable2.ExecuteScalar) Then LoadDimensions(Row)

                                End If
                            End If

                        Catch ex As Exception
                            ' Any failure while building the line clears the row, reselects the
                            ' part cell and shows the error. The Finally block still runs before
                            ' the jump to the exit.
                            flxPurchases.Rows(Row).Clear(ClearFlags.Content)
                            flxPurchases.Select(Row, 1)
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            GoTo ExitMetricSub
                        Finally
                            Try
                                ' Closing is wrapped so that an error on close cannot hide the
                                ' outcome of the lookup.
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch
                            End Try

                            ' Navigation after a part is entered depends on the reference
                            ' processing mode and runs only when blnGridEntered is set. The flag
                            ' is reset afterwards, so a later edit does not navigate again until
                            ' another part is found.
                            If blnGridEntered Then
                                Select Case ReferenceProcessDocsPurchases
                                    ' Continue_to_Next_Column and Enter_Invoice_Type both move the
                                    ' cursor to the quantity column of the current row when a part
                                    ' is present.
                                    Case PL_Processing.Continue_to_Next_Column

                                        If Len(CStr(flxPurchases.Item(Row, 1))) > 0 Then
                                            'Continue into next column instead of moving to the next line.
                                            flxPurchases.Select(flxPurchases.Row, 4)
                                        End If

                                    Case PL_Processing.Auto_Add_New_Line
                                        '---- Add new invoice line automatically when continuing from the last column,
                                        flxPurchases.FinishEditing(True)

                                        ' Auto_Add_New_Line commits the edit and moves to column 1
                                        ' of the next row, first adding a blank row when the
                                        ' current or edited row is the last one.
                                        If flxPurchases.Row = flxPurchases.Rows.Count - 1 Then
                                            ValidateGridAddNewIfNeeded()
                                            flxPurchases.Select(flxPurchases.Rows.Count - 1, 1)
                                        Else
                                            If Row = flxPurchases.Rows.Count - 1 Then
                                                ValidateGridAddNewIfNeeded()
                                            End If
                                            flxPurchases.Select(Row + 1, 1)
                                        End If

                                    Case PL_Processing.Enter_Invoice_Type
                                        If Len(CStr(flxPurchases.Item(Row, 1))) > 0 Then
                                            flxPurchases.Select(flxPurchases.Row, 4)
                                        End If

                                    Case PL_Processing.Process_Doc
                                        '---- Add new invoice line automatically when continuing from the last column,
                                        Dim NewR As Long = 0

                                        ' Process_Doc moves on like Auto_Add_New_Line but also
                                        ' flags that the grid holds an item. It then opens the
                                        ' part lookup on the new row with an empty search.
                                        blnGridInvExists = True

                                        flxPurchases.FinishEditing(True)

                                        If flxPurchases.Row = flxPurchases.Rows.Count - 1 Then
                                            ValidateGridAddNewIfNeeded()

                                            NewR = flxPurchases.Rows.Count - 1
                                            flxPurchases.Select(NewR, 1)
                                        Else
                                            NewR = flxPurchases.Row + 1
                                            flxPurchases.Select(NewR, 1)
                                        End If

                                        Dim eventsellen As New C1.Win.C1FlexGrid.RowColEventArgs(NewR, Col)
                                        strAutoSearch = ""
                                        flxPurchases_CellButtonClick(Nothing, eventsellen)

                                End Select

                                blnGridEntered = False
                            End If

                        End Try

                        ' Reached only when the lookup did not jump to the exit. Columns 6, 8 and
                        ' 18 are rebuilt from the buy quantity. For example, a type 1 part with a
                        ' factor of 12 on an invoice gets buy quantity 1, so columns 8 and 18
                        ' become 12; on a return they become -12, with -1 in column 6.
                        flxPurchases.Item(Row, 6) = flxPurchases.Item(Row, 4)
                        flxPurchases.Item(Row, 8) = Math.Round(CDec(flxPurchases.Item(Row, 4)) * CDec(flxPurchases.Item(Row, 16)), 4)
                        flxPurchases.Item(Row, 18) = flxPurchases.Item(Row, 8)

                        'Defect 5510 - Changed the IF statement against the GRV Line
                        ' into a IF stmt against the FLX content so that IF you change the
                        ' GRV Part Number AFTER populating all the Serial / Lot
                        ' numbers it will clear it out and force the Clerk to add serial / lot numbers again.
                        If CBool(flxPurchases.Item(Row, 57)) And (TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns) Then
                            ' The refresh depends on column 57, the serial type's dimension flag
                            ' read in the lookup, and runs only on invoices and returns.
                            RefreshSerialNumbers(Row)
                        End If
                    End If

                    If Col = 2 Then
                        ' Descriptions longer than 500 characters are cut to their first 500; Mid
                        ' counts from 1.
                        If Len(CStr(flxPurchases.Item(Row, 2))) > 500 Then
                            flxPurchases.Item(Row, 2) = Mid(flxPurchases.Item(Row, 2), 1, 500)
                        End If
                    End If

                    ' Column 4 is the buy quantity. Each correction in this branch warns the user
                    ' and clears a pending "Record" tag on btnRecord before the line total and tax
                    ' are rebuilt.
                    If Col = 4 Then

                        blnDTLinesChanged = True

                        ' A zero quantity is replaced by one unit in the document's direction: -1
                        ' on returns and 1 otherwise.
                        If CDec(flxPurchases.Item(Row, 4)) = 0 Then
                            If TransactionType = PurchaseType.PurchaseReturns Then
                                flxPurchases.Item(Row, 4) = -1D
                            Else
                                flxPurchases.Item(Row, 4) = 1D
                            End If
                            'CB_469 restrict save when qty is zero.
                            If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                            MessageBox.Show("Quantity Cannot Be Zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ElseIf TransactionType = PurchaseType.PurchaseInvoice And PL_APCreateReturn = 1 And (CDec(flxPurchases.Item(Row, 4)) < 0 And CBool(flxPurchases.Item(Row, 43)) = False) Then
                            flxPurchases.Item(Row, 4) = flxPurchases.Item(Row, 4) * -1
                            If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                            MessageBox.Show("Your System Administrator Has Determined That Quantity Cannot Be Less Than Zero. Please Use The Returns Icon To Capture Negative Quantities.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If

                        ' On an existing line (column 0 above zero), when intGRVAccrualType is 0
                        ' or blnConvertingGV is set, the buy quantity may not change sign against
                        ' column 8. A flip is undone by copying column 8 into column 4; for
                        ' example, column 8 holds 5, the user types -3, and column 4 goes back to
                        ' 5.
                        If (intGRVAccrualType = 0 Or blnConvertingGV = True) And CInt(flxPurchases.Item(Row, 0)) > 0 Then
                            If flxPurchases.Item(Row, 4) < 0 And flxPurchases.Item(Row, 8) >= 0 Then
                                flxPurchases.Item(Row, 4) = flxPurchases.Item(Row, 8)
                                'CB_469 restrict save
                                If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                                MessageBox.Show("Buy Quantity cannot be changed from a Positive Quantity to a Negative Quantity.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ElseIf flxPurchases.Item(Row, 4) > 0 And flxPurchases.Item(Row, 8) < 0 Then
                                flxPurchases.Item(Row, 4) = flxPurchases.Item(Row, 8)
                                'CB_469 restrict save
                                If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                                MessageBox.Show("Buy Quantity cannot be changed from a Negative Quantity to a Positive Quantity.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        End If

                        ' #7349 - Edited code here to only ask the manual tax question when 
                        ' the user is changing the quantity on the line.
                        If blnIgnoreManualTax = False And (blnConvertingRQ = True Or blnConvertingPO = True Or blnMultiplePORQ = True) Then
                            ' The warning needs a tax object, no pending record and manual tax on
                            ' the line. AndAlso binds looser than And, so the cast to clTaxLine
                            ' runs only after the null test and the tag test have both passed.
                            If flxPurchases.Item(Row, 15) IsNot Nothing _
                                And btnRecord.Tag <> "Record" AndAlso _
                                CType(flxPurchases.Item(Row, 15), clTaxLine).ReturnManualTax Then

                                MessageBox.Show("The Manual Tax Amount Captured will be Removed, due to the Quantity being changed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        End If

                        ' Four decimals matches the rounding used for stock quantities throughout
                        ' this method.
                        flxPurchases.Item(Row, 4) = Math.Round(CDec(flxPurchases.Item(Row, 4)), 4)

                        ' On documents other than invoices and returns, an inventory item's
                        ' negative buy quantity is made positive; other item types may stay
                        ' negative.
                        If TransactionType <> PurchaseType.PurchaseInvoice And TransactionType <> PurchaseType.PurchaseReturns And CDec(flxPurchases.Item(Row, 4)) < 0 Then
                            If CInt(flxPurchases.Item(Row, 22)) = 1 Then
                                flxPurchases.Item(Row, 4) = CDec(flxPurchases.Item(Row, 4)) * -1
                                'CB_469 restrict save
                                If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                                MessageBox.Show("Buy Quantity cannot be negative for inventory items (service is ok) on non invoice documents.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        End If


                        ' The stock quantity follows the buy quantity. Non-inventory types copy
                        ' it, and type 1 multiplies it by the factor; for example, 2.5 with a
                        ' factor of 12 gives 30.
                        If CInt(flxPurchases.Item(Row, 22)) <> 1 Then
                            flxPurchases.Item(Row, 8) = flxPurchases.Item(Row, 4)
                        Else
                            flxPurchases.Item(Row, 8) = Math.Round(CDec(flxPurchases.Item(Row, 4)) * CDec(flxPurchases.Item(Row, 16)), 4)
                        End If

                        ' The stock quantity takes the buy quantity's sign, so the two columns
                        ' agree in direction before pricing.
                        If CDec(flxPurchases.Item(Row, 4)) > 0 And CDec(flxPurchases.Item(Row, 8)) < 0 Then
                            flxPurchases.Item(Row, 8) = CDec(flxPurchases.Item(Row, 8)) * -1
                        ElseIf CDec(flxPurchases.Item(Row, 4)) < 0 And CDec(flxPurchases.Item(Row, 8)) > 0 Then
                            flxPurchases.Item(Row, 8) = CDec(flxPurchases.Item(Row, 8)) * -1
                        End If

                        Dim decQty As Decimal

                        ' Pricing uses the buy quantity for inventory items and the stock quantity
                        ' for all other types, which for those types holds the same value copied
                        ' above.
                        If CInt(flxPurchases.Item(Row, 22)) = 1 Then
                            decQty = CDec(flxPurchases.Item(Row, 4))
                        Else
                            decQty = CDec(flxPurchases.Item(Row, 8))
                        End If

                        Dim decPrice As Decimal = CDec(flxPurchases.Item(Row, 10))
                        Dim decVAmount As Decimal = 0
                        Dim decAmount As Decimal = 0
                        ' Line total is price times quantity less the discount. For example, 12.50
                        ' times 4 gives 50.00; a 10 percent discount puts -5.00 in column 42 and
                        ' 45.00 in column 14. A discount of 100 or more is clamped to 100 and
                        ' zeroes the total, and a negative discount is reset to 0.
                        decAmount = Math.Round(decPrice * decQty, 2)

                        If (CDec(flxPurchases.Item(Row, 11)) >= 100) Then
                            flxPurchases.Item(Row, 11) = 100D
                            decVAmount = (decAmount) * -1
                        ElseIf CDec(flxPurchases.Item(Row, 11)) < 0 Then
                            flxPurchases.Item(Row, 11) = 0D
                            decVAmount = 0
                        Else
                            decVAmount = Math.Round(decAmount * (CDec(flxPurchases.Item(Row, 11)) / 100), 2) * -1
                        End If

                        flxPurchases.Item(Row, 42) = decVAmount

                        decPrice = Math.Round((decPrice * decQty) + decVAmount, 2)

                        flxPurchases.Item(Row, 14) = decPrice 'Line Total

                        'Manual tax should be recalculated when changing the quantity
                        If oTaxCodes.TaxNotSetup = False Then
                            ' When blnIgnoreManualTax is set and the line's tax is manual, the
                            ' manual amount is entered again on each detail line. When
                            ' blnIgnoreManualTax is clear, or the line is not manual and its rate
                            ' is zero, tax is recalculated from the new total. A non-manual line
                            ' with a non-zero rate under blnIgnoreManualTax keeps column 13
                            ' unchanged.
                            Try
                                Dim cTx As clTaxLine = CType(flxPurchases.Item(Row, 15), clTaxLine)

                                If blnIgnoreManualTax = True And cTx.ReturnManualTax Then

                                    cTx.InputLineAmount = CDec(flxPurchases.Item(Row, 14))
                                    '#5437 - There is a change in logic here, otherwise the code has to tested thoroughly.

                                    For intI As Integer = 0 To cTx.Count - 1
                                        If (blnConvertingPO = True Or blnConvertingRQ = True Or blnMultiplePORQ = True) And btnRecord.Tag <> "Record" Then
                                            ' During a PO or requisition conversion with no
                                            ' pending record, the manual tax is scaled by the new
                                            ' buy quantity over column 17. For example, 30.00 of
                                            ' tax with 10 in column 17 and a new quantity of 4
                                            ' enters 12.00 on each detail line.
                                            cTx.DetailLine(intI).EnterTaxAmount = CDec(flxPurchases.Item(Row, 4) * flxPurchases.Item(Row, 13) / flxPurchases.Item(Row, 17))
                                        Else
                                            'This was the original code.
                                            'Unfortunately this does not account for partly used PO's.
                                            cTx.DetailLine(intI).EnterTaxAmount = CDec(flxPurchases.Item(Row, 13))
                                        End If
                                    Next

                                    If cTx.LineNotValid = False Then flxPurchases.Item(Row, 13) = cTx.ReturnTotalTax

                                ElseIf blnIgnoreManualTax = False _
                                    Or (blnIgnoreManualTax = True And _
                                    cTx.ReturnManualTax = False And _
                                    cTx.ReturnTotalRate = 0) Then

                                    cTx.InputLineAmount = CDec(flxPurchases.Item(Row, 14))
                                    cTx.InputTaxCode = CStr(flxPurchases.Item(Row, 12))

                                    If cTx.LineNotValid = False Then flxPurchases.Item(Row, 13) = cTx.ReturnTotalTax
                                End If

                            Catch ex As Exception
                                Throw ex
                            End Try
                        End If

                        ' On a purchase order with a positive stored quantity in column 41 that
                        ' differs from the new one, the difference is applied to column 6. With 10
                        ' in column 41 and 3 in column 6, typing 8 gives a delta of -2 and leaves
                        ' 1. Typing 5 gives -5, and because 3 - 5 is below zero the quantity
                        ' reverts to 10.
                        If TransactionType = PurchaseType.PurchaseOrder And CDec(flxPurchases.Item(Row, 41)) > 0 AndAlso CDec(flxPurchases.Item(Row, 4)) <> CDec(flxPurchases.Item(Row, 41)) Then
                            Dim deltaQty As Decimal = CDec(flxPurchases.Item(Row, 4)) - CDec(flxPurchases.Item(Row, 41))

                            If CDec(flxPurchases.Item(Row, 6)) + deltaQty < 0 Then
                                If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                                MessageBox.Show("Warning: The Purchase Order quantity cannot be less than what has been invoiced.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                flxPurchases.Item(Row, 4) = CDec(flxPurchases.Item(Row, 41))
                                flxPurchases.Item(Row, 8) = CDec(flxPurchases.Item(Row, 18))
                            Else
                                flxPurchases.Item(Row, 41) = CDec(flxPurchases.Item(Row, 4))
                                flxPurchases.Item(Row, 6) += deltaQty
                                flxPurchases.Item(Row, 18) = Math.Round(CDec(flxPurchases.Item(Row, 6)) * CDec(flxPurchases.Item(Row, 16)), 4)
                            End If
                        End If

                        ' Invoices and returns recheck bin availability after every quantity
                        ' change.
                        If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                            CheckQtyAvailableInBin(Row)
                        End If

                        ' Acutally assign (subtract) the Serial / Lot numbers
                        ' #3254
                        If blnCancelAssign = False And (TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns) And CBool(flxPurchases.Item(Row, 48)) Then

                            ' A tracked line with no serial collection is refreshed without a
                            ' question. With a collection, the assigned quantities are summed and
                            ' compared with the absolute stock quantity. A mismatch warns the
                            ' user, with wording chosen by the credit button and the sign of
                            ' column 8, and then refreshes. A sum of zero, or blnSerialLot,
                            ' changes nothing.
                            Dim serialNumbers As clSerialNumbers = CType(flxPurchases.Rows(Row).UserData, clSerialNumbers)

                            If serialNumbers IsNot Nothing Then
                                Dim decAssignedStock As Decimal = 0

                                ' Items are indexed from zero, hence Item(i - 1). For example,
                                ' lots of 2 and 3 sum to 5, and a stock quantity of -5 on a return
                                ' matches, so no warning is shown.
                                For i As Integer = 1 To serialNumbers.Count
                                    decAssignedStock += serialNumbers.Item(i - 1).Quantity
                                Next

                                If Not blnSerialLot And decAssignedStock > 0 And IIf(CDec(flxPurchases.Item(Row, 8)) < 0, CDec(flxPurchases.Item(Row, 8)) * -1, CDec(flxPurchases.Item(Row, 8))) <> decAssignedStock Then
                                    If CDec(flxPurchases.Item(Row, 8)) > decAssignedStock Then
                                        If blnCreditBtnSelected = True Or CDec(flxPurchases.Item(Row, 8)) < 0 Then
                                            If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                                            MessageBox.Show("Buy Quantity Has Decreased. New Serial / Lot Numbers Need To Be Included." & vbCrLf & vbCrLf & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Buy Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Else
                                            If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                                            MessageBox.Show("Buy Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbCrLf & vbCrLf & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Buy Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        End If
                                    ElseIf CDec(flxPurchases.Item(Row, 8)) < decAssignedStock Then
                                        If blnCreditBtnSelected = True Or CDec(flxPurchases.Item(Row, 8)) < 0 Then
                                            If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                                            MessageBox.Show("Buy Quantity Has Increased. Removal Of Serial / Lot Numbers Required." & vbCrLf & vbCrLf & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Buy Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Else
                                            If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                                            MessageBox.Show("Buy Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbCrLf & vbCrLf & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Buy Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        End If
                                    End If

                                    RefreshSerialNumbers(Row)
                                End If
                            Else
                                'Don't ask the question at first - when the user is capturing the item, they might want to
                                'enter serial numbers... in the event that they type over 0, that's when we should assign the serial numbers
                                RefreshSerialNumbers(Row)
                            End If

                        End If


                        ' After a quantity entry, Continue_to_Next_Column moves to the next row's
                        ' part cell, adding a row at the end. Enter_Invoice_Type does the same,
                        ' then opens the part lookup for that row with an empty search.
                        If blnGridEntered Then
                            Select Case ReferenceProcessDocsPurchases
                                Case PL_Processing.Continue_to_Next_Column
                                    If flxPurchases.Row = flxPurchases.Rows.Count - 1 Then
                                        ValidateGridAddNewIfNeeded()
                                        flxPurchases.Select(flxPurchases.Rows.Count - 1, 1)
                                    Else
                                        flxPurchases.Select(flxPurchases.Row + 1, 1)
                                    End If

                                Case PL_Processing.Enter_Invoice_Type
                                    Dim l As Long = 0
                                    blnGridInvExists = True
                                    flxPurchases.FinishEditing(True)

                                    If flxPurchases.Row = flxPurchases.Rows.Count - 1 Then
                                        ValidateGridAddNewIfNeeded()
                                        l = flxPurchases.Rows.Count - 1
                                        flxPurchases.Select(l, 1)
                                    Else
                                        l = flxPurchases.Row + 1
                                        flxPurchases.Select(CInt(l), 1)
                                    End If

                                    Dim eventsellen As New C1.Win.C1FlexGrid.RowColEventArgs(CInt(l), 1)
                                    strAutoSearch = ""
                                    flxPurchases_CellButtonClick(Nothing, eventsellen)

                            End Select

                            blnGridEntered = False
                        End If

                        ' Unless a PO is being adjusted, columns 6, 8 and 18 are rebuilt from the
                        ' buy quantity and factor, replacing the values set earlier in this
                        ' branch. While a PO is adjusted, only lines without a line number in
                        ' column 0 are rebuilt, so existing lines keep their adjusted values.
                        If Not blnAdjustingPO Then 'CB-993 : To avoid bin values re-assignment (decrement ) for RETURNS.
                            flxPurchases.Item(Row, 6) = flxPurchases.Item(Row, 4)
                            flxPurchases.Item(Row, 8) = Math.Round(CDec(flxPurchases.Item(Row, 4)) * CDec(flxPurchases.Item(Row, 16)), 4)
                            flxPurchases.Item(Row, 18) = flxPurchases.Item(Row, 8)
                        ElseIf CInt(flxPurchases.Item(Row, 0)) <= 0 Then
                            flxPurchases.Item(Row, 6) = flxPurchases.Item(Row, 4)
                            flxPurchases.Item(Row, 8) = Math.Round(CDec(flxPurchases.Item(Row, 4)) * CDec(flxPurchases.Item(Row, 16)), 4)
                            flxPurchases.Item(Row, 18) = flxPurchases.Item(Row, 8)
                        End If
                    End If

                    ' Buy and stock unit names are limited to 15 characters.
                    If Col = 7 Then 'Buy Unit
                        If Len(CStr(flxPurchases.Item(Row, 7))) > 15 Then
                            flxPurchases.Item(Row, 7) = Mid(flxPurchases.Item(Row, 7), 1, 15)
                        End If
                    End If

                    ' Column 8 is the stock quantity. A zero becomes 1 whatever the document's
                    ' direction, unlike the buy quantity check.
                    If Col = 8 Then 'Qty (Issue Qty)

                        If CDec(flxPurchases.Item(Row, 8)) = 0 Then
                            flxPurchases.Item(Row, 8) = 1D
                            'CB_469 restrict save when qty is zero.
                            If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                            MessageBox.Show("Stock Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If

                        flxPurchases.Item(Row, 8) = Math.Round(CDec(flxPurchases.Item(Row, 8)), 4)

                        If TransactionType <> PurchaseType.PurchaseInvoice And TransactionType <> PurchaseType.PurchaseReturns And CDec(flxPurchases.Item(Row, 8)) < 0 Then
                            If CInt(flxPurchases.Item(Row, 22)) = 1 Then
                                flxPurchases.Item(Row, 8) = CDec(flxPurchases.Item(Row, 8)) * -1
                                'CB_469 restrict save
                                If btnRecord.Tag = "Record" Then btnRecord.Tag = ""
                                MessageBox.Show("Stock Quantity cannot be negative for inventory items (service is ok) on non invoice documents.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                        End If

                        ' Non-inventory types keep the buy quantity equal to the stock quantity.
                        ' For inventory items the buy quantity is not recomputed from the factor;
                        ' on invoices and returns only its sign is aligned to column 8.
                        If CInt(flxPurchases.Item(Row, 22)) <> 1 Then
                            flxPurchases.Item(Row, 4) = flxPurchases.Item(Row, 8)
                        End If

                        If TransactionType = PurchaseType.PurchaseInvoice Or TransactionType = PurchaseType.PurchaseReturns Then
                            If CDec(flxPurchases.Item(Row, 4)) > 0 And CDec(flxPurchases.Item(Row, 8)) < 0 Then
                                flxPurchases.Item(Row, 4) = CDec(flxPurchases.Item(Row, 4)) * -1
                            ElseIf CDec(flxPurchases.Item(Row, 4)) < 0 And CDec(flxPurchases.Item(Row, 8)) > 0 Then
                                flxPurchases.Item(Row, 4) = CDec(flxPurchases.Item(Row, 4)) * -1
                            End If
                        End If

                        ' The discount, total and rounding steps repeat those of the buy quantity
                        ' branch, so both edits give the same line total for the same inputs.
                        Dim decQty As Decimal

                        If CInt(flxPurchases.Item(Row, 22)) = 1 Then
                            decQty = CDec(flxPurchases.Item(Row, 4))
                        Else
                            decQty = CDec(flxPurchases.Item(Row, 8))
                        End If

                        Dim decPrice As Decimal = CDec(flxPurchases.Item(Row, 10))
                        Dim decVAmount As Decimal = 0
                        Dim decAmount As Decimal = 0
                        decAmount = Math.Round(decPrice * decQty, 2)

                        If (CDec(flxPurchases.Item(Row, 11)) >= 100) Then
                            flxPurchases.Item(Row, 11) = 100D
                            decVAmount = (decAmount) * -1
                        ElseIf CDec(flxPurchases.Item(Row, 11)) < 0 Then
                            flxPurchases.Item(Row, 11) = 0D
                            decVAmount = 0
                        Else
                            decVAmount = Math.Round(decAmount * (CDec(flxPurchases.Item(Row, 11)) / 100), 2) * -1
                        End If

                        flxPurchases.Item(Row, 42) = decVAmount

                        decPrice = Math.Round((decPrice * decQty) + decVAmount, 2)

                        flxPurchases.Item(Row, 14) = decPrice 'Line Total

                        ' Tax here is always recalculated from the new total and current code,
                        ' with none of the manual-tax handling that the buy quantity branch has.
                        If oTaxCodes.TaxNotSetup = False Then
                            Try
                                Dim cTx As clTaxLine = CType(flxPurchases.Item(Row, 15), clTaxLine)
                                cTx.InputLineAmount = CDec(flxPurchases.Item(Row, 14))
                                cTx.InputTaxCode = CStr(flxPurchases.Item(Row, 12))
                                If cTx.LineNotValid = False Then flxPurchases.Item(Row, 13) = cTx.ReturnTotalTax
                            Catch ex As Exception
                                Throw ex
                            End Try
                        End If
                    End If

                    If Col = 9 Then 'Stock Unit
                        If Len(CStr(flxPurchases.Item(Row, 9))) > 15 Then
                            flxPurchases.Item(Row, 9) = Mid(flxPurchases.Item(Row, 9), 1, 15)
                        End If
                    End If

                    ' Column 10 is the unit price. A negative price is made positive, except on
                    ' cost-variance lines flagged in column 43.
                    If Col = 10 Then

                        blnDTLinesChanged = True

                        If CDec(flxPurchases.Item(Row, 10)) < 0 And CBool(flxPurchases.Item(Row, 43)) = False Then
                            flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 10)) * -1
                        End If

                        ' Column 64 holds the last accepted price. The prompt appears when the new
                        ' price differs from it, no lookup is building the line, and the user is
                        ' neither an admin nor allowed to change AP prices. And binds tighter than
                        ' Or, so the condition holds exactly in that case whatever the new price.
                        If CDec(flxPurchases.Item(Row, 10)) <> CDec(flxPurchases.Item(Row, 64)) AndAlso _
                            (Not blnNewLine And (Not PL_oCurrentUser.IsAdmin And _
                            Not PL_oCurrentUser.APPriceChangeAllowed Or (Not PL_oCurrentUser.IsAdmin And _
                            Not PL_oCurrentUser.APPriceChangeAllowed And CDec(flxPurchases.Item(Row, 10)) <> 0))) Then

                            'changing the price is not allowed
                            '16/07/2013 - CB-540 - restricted if price increased
                            Dim frmUAdmin As New frmAuthorization(frmAuthorization.AuthType.Purchases)
                            frmUAdmin.Text = "Price " & frmUAdmin.Text

                            Try
                                ' The dialog lists only admins and users with AP price-change
                                ' rights who are not locked out.
                                Dim ouSers As New clUsers

                                'setup username list
                                For Each oU As cUser In ouSers

                                    If (oU.IsAdmin Or oU.APPriceChangeAllowed) AndAlso oU.IsLockedOut = False Then _
                                        frmUAdmin.lvwUsers.Items.Add(oU.UserName, 0)
                                Next

                                ' The dialog repeats until the chosen user's password matches or
                                ' the user cancels. Cancel restores column 64 and replays this
                                ' branch recursively; the price then equals column 64, so no
                                ' prompt appears. If no user is selected, SelectedItems(0) throws,
                                ' and the Catch below reports it and exits.
                                Do
200:
                                    If frmUAdmin.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                                        'if clicked cancel - go back to orignal price
                                        flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 64))
                                        'repopulate
                                        FlxAfterEdit(10, Row)
                                        GoTo ExitMetricSub
                                    Else
                                        If ouSers(frmUAdmin.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmUAdmin.txtPassword.Text) Then
                                            Exit Do
                                        Else
                                            System.Windows.MessageBox.Show("Password Failure!", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                                            frmUAdmin.txtPassword.Clear()
                                        End If
                                    End If
                                Loop

                                ' An approval is recorded in oAuthorizeTracking with the approver,
                                ' the current user, the part and any reason. Column 64 then takes
                                ' the new price, so the same value is not authorized again.
                                Dim tmpAuthTrack As New clAuthTrack
                                tmpAuthTrack.DocType = DocType.RQPO
                                tmpAuthTrack.Adjust = False
                                tmpAuthTrack.AuthUserName = frmUAdmin.lvwUsers.SelectedItems(0).Text
                                tmpAuthTrack.UserName = PL_oCurrentUser.UserName
                                tmpAuthTrack.ChangeType = ChangeType.Price

                                If Len(frmUAdmin.cboAuthReason.Text) > 0 Then tmpAuthTrack.ReasonCode = frmUAdmin.cboAuthReason.Text

                                tmpAuthTrack.PartNumber = CStr(flxPurchases.Item(Row, 1))
                                oAuthorizeTracking.Add(tmpAuthTrack)
                                flxPurchases.Item(Row, 64) = CDec(flxPurchases.Item(Row, 10))

                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, Me)
                                flxPurchases.Focus()
                                GoTo ExitMetricSub
                            End Try

                        End If

                        ' The cost variance is worked out from the new price before the line total
                        ' is rebuilt.
                        CalculateCostVariance(Row, True)

                        Dim decQty As Decimal

                        If CInt(flxPurchases.Item(Row, 22)) = 1 Then
                            decQty = CDec(flxPurchases.Item(Row, 4))
                        Else
                            decQty = CDec(flxPurchases.Item(Row, 8))
                        End If

                        ' The total and discount follow the same rules as the quantity branches:
                        ' buy quantity for inventory items, stock quantity otherwise.
                        Dim decPrice As Decimal = CDec(flxPurchases.Item(Row, 10))
                        Dim decVAmount As Decimal = 0
                        Dim decAmount As Decimal = 0
                        decAmount = Math.Round(decPrice * decQty, 2)

                        If (CDec(flxPurchases.Item(Row, 11)) >= 100) Then
                            flxPurchases.Item(Row, 11) = 100D
                            decVAmount = (decAmount) * -1
                        ElseIf CDec(flxPurchases.Item(Row, 11)) < 0 Then
                            flxPurchases.Item(Row, 11) = 0D
                            decVAmount = 0
                        Else
                            decVAmount = Math.Round(decAmount * (CDec(flxPurchases.Item(Row, 11)) / 100), 2) * -1
                        End If

                        flxPurchases.Item(Row, 42) = decVAmount
                        decPrice = Math.Round((decPrice * decQty) + decVAmount, 2)
                        flxPurchases.Item(Row, 14) = decPrice 'Line Total

                        'Calculate the tax amount and calculate the del tax if includes tax
                        If oTaxCodes.TaxNotSetup = False And _
                            CBool(flxPurchases.Item(Row, 43)) = False Then
                            ' Cost-variance lines (column 43 True) keep their existing tax amount
                            ' after a price change.
                            Try
                                Dim cTx As clTaxLine = CType(flxPurchases.Item(Row, 15), clTaxLine)

                                cTx.InputLineAmount = CDec(flxPurchases.Item(Row, 14))
                                cTx.InputTaxCode = CStr(flxPurchases.Item(Row, 12))

                                If cTx.LineNotValid = False Then _
                                   flxPurchases.Item(Row, 13) = cTx.ReturnTotalTax

                            Catch ex As Exception
                                Throw ex
                            End Try
                        End If
                    End If

                    ' Column 11 is the line discount percentage, and column 65 holds the last
                    ' accepted discount.
                    If Col = 11 Then

                        blnDTLinesChanged = True

                        ' Unlike the price check, this prompt ignores blnNewLine, and a caller can
                        ' skip it with blnLineDiscOveride. Cancel restores column 65 and replays
                        ' this branch, which then finds no difference.
                        If CDec(flxPurchases.Item(Row, 11)) <> CDec(flxPurchases.Item(Row, 65)) AndAlso _
                            (Not PL_oCurrentUser.IsAdmin And _
                            Not PL_oCurrentUser.APPriceChangeAllowed And _
                            Not blnLineDiscOveride) Then

                            'changing the line discount is not allowed
                            Dim frmUAdmin As New frmAuthorization(frmAuthorization.AuthType.Purchases)
                            frmUAdmin.Text = "Line Discount" & " " & frmUAdmin.Text

                            Try
                                Dim ouSers As New clUsers

                                'setup username list
                                For Each oU As cUser In ouSers

                                    If (oU.IsAdmin Or oU.APPriceChangeAllowed) AndAlso oU.IsLockedOut = False Then _
                                        frmUAdmin.lvwUsers.Items.Add(oU.UserName, 0)
                                Next

                                Do
300:
                                    If frmUAdmin.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                                        'if clicked cancel - go back to orignal line discount
                                        flxPurchases.Item(Row, 11) = CDec(flxPurchases.Item(Row, 65))
                                        'repopulate
                                        FlxAfterEdit(11, Row)
                                        GoTo ExitMetricSub
                                    Else
                                        If ouSers(frmUAdmin.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmUAdmin.txtPassword.Text) Then
                                            Exit Do
                                        Else
                                            System.Windows.MessageBox.Show("Password Failure!", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                                            frmUAdmin.txtPassword.Clear()
                                        End If
                                    End If
                                Loop

                                ' The approval is tracked as a line-discount change, and column 65
                                ' takes the new value.
                                Dim tmpAuthTrack As New clAuthTrack
                                tmpAuthTrack.DocType = DocType.RQPO
                                tmpAuthTrack.Adjust = False
                                tmpAuthTrack.AuthUserName = frmUAdmin.lvwUsers.SelectedItems(0).Text
                                tmpAuthTrack.UserName = PL_oCurrentUser.UserName
                                tmpAuthTrack.ChangeType = ChangeType.LineDiscount

                                If Len(frmUAdmin.cboAuthReason.Text) > 0 Then tmpAuthTrack.ReasonCode = frmUAdmin.cboAuthReason.Text

                                tmpAuthTrack.PartNumber = CStr(flxPurchases.Item(Row, 1))
                                oAuthorizeTracking.Add(tmpAuthTrack)
                                flxPurchases.Item(Row, 65) = CDec(flxPurchases.Item(Row, 11))

                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, Me)
                                flxPurchases.Focus()
                                GoTo ExitMetricSub
                            End Try

                        End If

                        Dim decQty As Decimal

                        If CInt(flxPurchases.Item(Row, 22)) = 1 Then
                            decQty = CDec(flxPurchases.Item(Row, 4))
                        Else
                            decQty = CDec(flxPurchases.Item(Row, 8))
                        End If

                        ' Clamping happens after authorization, so an approved discount of 120 is
                        ' stored as 100 in column 11 while column 65 keeps 120.
                        Dim decPrice As Decimal = CDec(flxPurchases.Item(Row, 10))
                        Dim decVAmount As Decimal = 0
                        Dim decAmount As Decimal = 0
                        decAmount = Math.Round(decPrice * decQty, 2)

                        If (CDec(flxPurchases.Item(Row, 11)) >= 100) Then
                            flxPurchases.Item(Row, 11) = 100D
                            decVAmount = (decAmount) * -1
                        ElseIf CDec(flxPurchases.Item(Row, 11)) < 0 Then
                            flxPurchases.Item(Row, 11) = 0D
                            decVAmount = 0
                        Else
                            decVAmount = Math.Round(decAmount * (CDec(flxPurchases.Item(Row, 11)) / 100), 2) * -1
                        End If

                        flxPurchases.Item(Row, 42) = decVAmount
                        decPrice = Math.Round((decPrice * decQty) + decVAmount, 2)
                        flxPurchases.Item(Row, 14) = decPrice 'Line Total

                        'Calculate the tax amount and calculate the del tax if includes tax
                        If oTaxCodes.TaxNotSetup = False Then
                            Try
                                Dim cTx As clTaxLine = CType(flxPurchases.Item(Row, 15), clTaxLine)
                                cTx.InputLineAmount = CDec(flxPurchases.Item(Row, 14))
                                cTx.InputTaxCode = CStr(flxPurchases.Item(Row, 12))
                                If cTx.LineNotValid = False Then flxPurchases.Item(Row, 13) = cTx.ReturnTotalTax
                            Catch ex As Exception
                                Throw ex
                            End Try
                        End If
                    End If

                    ' Column 12 is the tax code.
                    If Col = 12 Then 'TaxCode

                        blnDTLinesChanged = True

                        If oTaxCodes.TaxNotSetup = False Then

                            ' This local strTaxCode shadows the form-level field of the same name
                            ' that the part lookup uses.
                            Dim strTaxCode As String = CStr(flxPurchases.Item(Row, 12))

                            Dim cTx As clTaxLine = CType(flxPurchases.Item(Row, 15), clTaxLine)

                            ' A known code is applied to the line's clTaxLine and the tax
                            ' recalculated. An unknown code is replaced by the code the tax line
                            ' already holds, and the tax-code lookup opens on this cell.
                            If oTaxCodes.CodeExists(strTaxCode) Then
                                cTx.InputTaxCode = strTaxCode
                                If cTx.LineNotValid = False Then flxPurchases.Item(Row, 13) = cTx.ReturnTotalTax
                            Else
                                flxPurchases.Item(Row, 12) = cTx.ReadTaxCode
                                Dim eventsellen2 As New C1.Win.C1FlexGrid.RowColEventArgs(Row, 12)
                                flxPurchases_CellButtonClick(Nothing, eventsellen2)
                            End If
                        End If
                    End If

                    ' Column 14 is the line amount. Typing one removes the line discount, and the
                    ' unit price is worked back from it.
                    If Col = 14 Then

                        blnDTLinesChanged = True

                        flxPurchases.Item(Row, 11) = 0D  'Reset Line Discount
                        flxPurchases.Item(Row, 42) = 0D  'Reset Line Discount Amount
                        Dim decQty As Decimal

                        If CInt(flxPurchases.Item(Row, 22)) = 1 Then
                            decQty = CDec(flxPurchases.Item(Row, 4))
                        Else
                            decQty = CDec(flxPurchases.Item(Row, 8))
                        End If

                        ' The amount takes the quantity's sign; for example, a quantity of -2 with
                        ' 30.00 typed becomes -30.00, so the unit price stays 15.
                        If decQty > 0 And CDec(flxPurchases.Item(Row, 14)) < 0 Then
                            flxPurchases.Item(Row, 14) = CDec(flxPurchases.Item(Row, 14)) * -1
                        ElseIf decQty < 0 And CDec(flxPurchases.Item(Row, 14)) > 0 Then
                            flxPurchases.Item(Row, 14) = CDec(flxPurchases.Item(Row, 14)) * -1
                        End If

                        ' The unit price is the amount over the quantity, kept to four decimals;
                        ' 100.00 over 3 gives 33.3333. A zero quantity makes the division throw,
                        ' which the outer Catch reports before clearing the row.
                        Dim decCalcPrice As Decimal = (CDec(flxPurchases.Item(Row, 14)) / decQty)

                        ' The test compares the stored price with the derived one, not with column
                        ' 64, and uses the same rights rule as the price column. Cancel restores
                        ' the column 64 price and replays the price branch, which rebuilds the
                        ' amount from that price. Approval stores the derived price in column 64.
                        If (CDec(flxPurchases.Item(Row, 10)) <> Math.Round(decCalcPrice, 4)) AndAlso (Not PL_oCurrentUser.IsAdmin And Not PL_oCurrentUser.APPriceChangeAllowed Or (Not PL_oCurrentUser.IsAdmin And Not PL_oCurrentUser.APPriceChangeAllowed And CDec(flxPurchases.Item(Row, 10)) <> 0)) Then


                            'changing the price is not allowed
                            '16/07/2013 - CB-540 - restricted if price increased
                            Dim frmUAdmin As New frmAuthorization(frmAuthorization.AuthType.Purchases)
                            frmUAdmin.Text = "Amount " & frmUAdmin.Text

                            Try
                                Dim ouSers As New clUsers

                                'setup username list
                                For Each oU As cUser In ouSers

                                    If (oU.IsAdmin Or oU.APPriceChangeAllowed) AndAlso oU.IsLockedOut = False Then _
                                        frmUAdmin.lvwUsers.Items.Add(oU.UserName, 0)
                                Next

                                Do
400:
                                    If frmUAdmin.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                                        'if clicked cancel - go back to orignal price
                                        flxPurchases.Item(Row, 10) = CDec(flxPurchases.Item(Row, 64))
                                        'repopulate
                                        FlxAfterEdit(10, Row)
                                        GoTo ExitMetricSub
                                    Else
                                        If ouSers(frmUAdmin.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmUAdmin.txtPassword.Text) Then
                                            Exit Do
                                        Else
                                            System.Windows.MessageBox.Show("Password Failure!", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                                            frmUAdmin.txtPassword.Clear()
                                        End If
                                    End If
                                Loop

                                Dim tmpAuthTrack As New clAuthTrack
                                tmpAuthTrack.DocType = DocType.RQPO
                                tmpAuthTrack.Adjust = False
                                tmpAuthTrack.AuthUserName = frmUAdmin.lvwUsers.SelectedItems(0).Text
                                tmpAuthTrack.UserName = PL_oCurrentUser.UserName
                                tmpAuthTrack.ChangeType = ChangeType.Price

                                If Len(frmUAdmin.cboAuthReason.Text) > 0 Then tmpAuthTrack.ReasonCode = frmUAdmin.cboAuthReason.Text

                                tmpAuthTrack.PartNumber = CStr(flxPurchases.Item(Row, 1))
                                oAuthorizeTracking.Add(tmpAuthTrack)
                                flxPurchases.Item(Row, 64) = Math.Round(decCalcPrice, 4)

                            Catch ex As Exception
                                mSystemVariables.ErrorDialog.Show(ex, Me)
                                flxPurchases.Focus()
                                GoTo ExitMetricSub
                            End Try

                        End If

                        ' The typed amount stays as the line total and only the price is derived,
                        ' so price times quantity can differ by rounding; 33.3333 times 3 is
                        ' 99.9999 against 100.00.
                        flxPurchases.Item(Row, 10) = Math.Round(decCalcPrice, 4)

                        'Calculate the tax amount and calculate the del tax if includes tax
                        If oTaxCodes.TaxNotSetup = False Then
                            Try
                                Dim cTx As clTaxLine = CType(flxPurchases.Item(Row, 15), clTaxLine)
                                cTx.InputLineAmount = CDec(flxPurchases.Item(Row, 14))
                                cTx.InputTaxCode = CStr(flxPurchases.Item(Row, 12))
                                If cTx.LineNotValid = False Then flxPurchases.Item(Row, 13) = cTx.ReturnTotalTax
                            Catch ex As Exception
                                Throw ex
                            End Try
                        End If
                    End If

                    'Clearing the _userdata from the Grid whenever part is changed by the user
                    If Col = 63 Then
                        ' Dropping the collection discards the serial/lot assignment; the status
                        ' goes back to "Unassigned" and RefreshSerialNumbers rebuilds it for the
                        ' row.
                        flxPurchases.Rows(Row).UserData = Nothing
                        flxPurchases.Item(Row, 47) = "Unassigned"
                        RefreshSerialNumbers(Row)
                    End If

                Catch ex As Exception
                    ' An error in any branch outside the part lookup, including exceptions
                    ' rethrown from the tax blocks, lands here. It shows the error and clears the
                    ' whole row, so a failed edit leaves an empty line rather than partial values.
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                    flxPurchases.Rows(Row).Clear(ClearFlags.Content)
                    flxPurchases.Select(Row, 1)
                End Try

                ' These run after every handled edit unless a branch jumped to ExitMetricSub.
                flxPurchases.AutoSizeRows()
                ValidateGridAddNewIfNeeded()
                CheckIfPOApprovals()
            End If
        End If
ExitMetricSub:

    End Function

End Class
End Namespace
