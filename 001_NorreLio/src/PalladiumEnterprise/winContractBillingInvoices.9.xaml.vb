' Fills and reprices a line of the contract billing invoice grid after a cell is edited, choosing
' what to do from the edited column index. Entering a part number in column 1 looks the item up by
' part number or either barcode. It then fills description, units, quantities, price by document
' date, buyout cost, mass, location, customer discount and the tax object, fetches upsell items
' and reruns contract pricing. Quantity, price and discount edits recompute the line amount with
' one shared clamp-and-round discount rule. Price and discount edits then call this function again
' with column 9, which only clears the auto-search text and runs the trailing-row check. Form
' state such as strAutoSearch, blnDTLinesChanged, blnNewLine, blnGridEntered and the weight totals
' is updated along the way, and the shared connection is opened and closed around the lookups.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class winContractBillingInvoices
        Inherits System.Windows.Window

#Region "Flexgrid Function"

        ''' <summary>
        ''' Col is the grid column index that was edited and Row the row handle to write to;
        ''' strPartNumber carries the typed text for column 1. Columns other than 1, 3, 4, 6, 7 and
        ''' 8 match no branch. A call with column 9 therefore only clears strAutoSearch and runs
        ''' ValidateGridAddNewIfNeeded. Exceptions raised inside the branches are shown through the
        ''' error dialog instead of reaching the caller.
        ''' </summary>
        Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal strPartNumber As String = "", Optional ByVal blnCancelAssign As Boolean = False, Optional ByVal blnSerialLot As Boolean = False,
                                   Optional ByVal blnLineDiscOveride As Boolean = False, Optional ByVal blnIgnoreManualTax As Boolean = False, Optional ByVal blnBypassDimensionInvoke As Boolean = False, Optional ByVal blnBypassMarginAuth As Boolean = False) As Boolean

            ' Holds the absolute sell-from-stock factor used to add this item's mass and
            ' volumetric weight to the running totals while document processing is active.
            Dim decWeightTrack As Decimal = 0

            ' Cleared on every call. It is set again only when a part lookup finds no match, so
            ' search text from an earlier failed entry never survives a later edit.
            strAutoSearch = ""
            Try

                ' Read before any branch changes the row. In the part-number branch it still holds
                ' the type the row had on entry, not the type of the part that was just found.
                Dim intInvtype As Integer = CInt(dgDocItems.GetFocusedRowCellValue("strInvType"))


                '------------------------ Entered in the Part Number Field -----------------------------
                If Col = 1 Then
                    blnDTLinesChanged = True

                    ' Working copy of the typed text. After a hit it is replaced by the item's
                    ' canonical part number, so the location, discount, tax-exemption and upsell
                    ' lookups use the real part number even when a barcode was typed.
                    Dim sPartNo As String = strPartNumber

                    'Check and see if we even have a string to check, if not don't process  
                    If Len(sPartNo) = 0 Then
                        ' An empty entry only makes the trailing-row check and stops, without
                        ' opening the connection, touching the row or rerunning contract pricing.
                        ValidateGridAddNewIfNeeded(False, False)
                        Exit Function
                    End If

                    'Check our default inventory location's value
                    If strDefaultInvLocation = Nothing Then
                        ' Falls back to the current user's default location. This value feeds
                        ' @SQLocName, which the lookup uses for the locational moving average
                        ' cost.
                        strDefaultInvLocation = mSystemVariables.PL_oCurrentUser.DefaultInvLocation
                    End If

                    Try
                        ' The shared connection may already be open, so it is opened only when
                        ' needed. The Finally block below closes it again, even when the lookup
                        ' exits early.
                        If mSystemVariables.cn.State <> ConnectionState.Open Then
                            mSystemVariables.cn.Open()
                        End If


                        ' find out the standard cost
                        Dim cmTotalPandC As New SqlClient.SqlCommand("SELECT ISNULL(decStandardCost,0) FROM tblInv WHERE strPartNumber = @SQPartNumber OR strBarCode = @SQPartNumber OR strBarCode2 = @SQPartNumber", mSystemVariables.cn)
                        ' The typed text is matched against the part number and both barcode
                        ' columns, the same way the main lookup does it.
                        cmTotalPandC.Parameters.AddWithValue("@SQPartNumber", sPartNo)

                        ' The cost is looked up by the typed text against strPartNumber and both
                        ' barcode columns. No matching row gives 0, because CDec(Nothing) is 0.
                        Dim decTotalCost As Decimal = CDec(cmTotalPandC.ExecuteScalar)

                        ' check the inventory for the part number entered
                        Dim cmPartCheck As New SqlClient.SqlCommand
                        Dim sChkPartNo As String = ""

                        cmPartCheck.Connection = mSystemVariables.cn
                        ' The result is read by ordinal below: 0 description, 2 type, 5 part
                        ' number, 12 sum available, 13 show-zero-price flag, 14 sell unit, 15 sell
                        ' stock unit, 16 sell-from-stock factor, 18 GPCalc, 19 default sale
                        ' quantity, 24 unit of measure, 25 mass, 26 volumetric weight, 29
                        ' auto-build flag, 30 same-location flag, and 31 to 35 the component cost
                        ' sums. Adding or removing a column shifts every later ordinal. Inactive
                        ' items are never returned.
                        sChkPartNo = "SELECT tblInv.strDesc, tblInv.strStockUnit, tblInv.intType, tblInv.bitAllowPriceChg, tblInvPrice.decSelling, tblInv.strPartNumber,tblInv.strField1,tblInv.strField2,tblInv.strField3,tblInv.strField4,tblInv.strField5,tblInv.strField6,tblInv.decSumAvail," &
                        "ISNULL(tblPricelists.bitShowZeroSellingPrice, 0) AS bitShowZeroSellingPrice, tblInv.strSellUnit, tblInv.strSellStockUnit, tblInv.decSellFromStock, tblInv.bitInvSerialType, " &
                        "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE " &
                        "CASE @SQGPCalcLPP WHEN 0 THEN tblInv.decLastPPUnit WHEN 1 THEN tblInv.decStandardCost WHEN 2 THEN " &
                        "CASE @SQGPCalcInvLevel WHEN 0 THEN " &
                        "CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE " &
                        "EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) THEN tblInv.decLastPPUnit " &
                        "ELSE " &
                        "CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE " &
                        "EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM " &
                        "tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " &
                        "ELSE " &
                        "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE " &
                        "EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 THEN tblInv.decLastPPUnit ELSE " &
                        "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE " &
                        "EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END END END " &
                        "WHEN 1 THEN " &
                        "CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit " &
                        "ELSE " &
                        "CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " &
                        "ELSE " &
                        "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit " &
                        "ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END END END " &
                        "ELSE tblInv.decLastPPUnit END " &
                        "WHEN 3 THEN " &
                        "CASE @SQGPCalcInvLevel WHEN 0 THEN " &
                        "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE " &
                        "EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 THEN tblInv.decLastPPUnit ELSE " &
                        "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE " &
                        "EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END " &
                        "WHEN 1 THEN " &
                        "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE " &
                        "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END " &
                        "ELSE tblInv.decLastPPUnit END " &
                        "ELSE tblInv.decLastPPUnit END " &
                        "END AS GPCalc, tblInv.decDefSaleQty, tblInv.bitVoucherEnabled, ISNULL(tblInv.strVoucherCode, '') AS strVoucherCode, tblInv.strDimProCode, " &
                        "tblInv.strExtendedDesc, tblInv.strUnitOfMeasure, tblInv.decMass, tblInv.decVolumetricWeight, " &
                        "ISNULL((SELECT COUNT(tblInvUpsell.strPartItemNumber) FROM tblInvUpsell WHERE tblInvUpsell.strPartNumber = tblInv.strPartNumber),0), " &
                        "ISNULL(tblInvSerialTypes.bitDimensionExist,0),  " &
                        " tblInv.bitAutoBuild, tblInv.bitAutoBuildSameLoc, " &
                        "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " &
                        "ISNULL((SELECT SUM(INV.decLastPPUnit ) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) " &
                        "END AS decAutoBuildLRC, " &
                        "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE " &
                        "ISNULL((SELECT SUM(INV.decStandardCost) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) " &
                        "END AS decAutoBuildSC, " &
                        "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT " &
                        "ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) " &
                        "FROM tblInvBOM BOM " &
                        "INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " &
                        "INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber " &
                        "WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = 'DEFAULT'),0) END AS bitAutoBuildMALocDef, " &
                        "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT " &
                        "ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) " &
                        "FROM tblInvBOM BOM " &
                        "INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " &
                        "INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName " &
                        "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " &
                        "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT " &
                        "ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) " &
                        "FROM tblInvBOM BOM " &
                        "INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " &
                        "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain " &
                        "FROM tblInv LEFT OUTER JOIN " &
                        "tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber AND tblInvPrice.strPricelist = @SQPricelist LEFT OUTER JOIN " &
                        "tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist LEFT JOIN " &
                        "tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                        "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " &
                        "AND tblInv.bitInactive = 0 "


                        ' Outside tools mode the lookup returns only items whose category has no
                        ' security rows, or has a row for the current user. Type 5 items pass
                        ' whatever their category. @SQUserName is added only here because only
                        ' this text refers to it.
                        If Not mSystemVariables.MainForm.blnBPToolsMode Then
                            sChkPartNo = sChkPartNo & " AND (tblInv.strCategory IN " &
                                        "(SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec ON " &
                                        "tblInvCat.strCategory = tblInvCatSec.strCategory WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec " &
                                        "WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec " &
                                        "WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName)) " &
                                        "OR tblInv.intType = 5)"

                            'create our parameters
                            cmPartCheck.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                        End If


                        cmPartCheck.CommandText = sChkPartNo

                        ' The same typed text is bound to the part and barcode parameters, so
                        ' scanning either barcode column finds the item just as typing the part
                        ' number does.
                        cmPartCheck.Parameters.AddWithValue("@SQPart", sPartNo).SqlDbType = SqlDbType.NVarChar
                        cmPartCheck.Parameters.AddWithValue("@SQBarCode", sPartNo).SqlDbType = SqlDbType.NVarChar
                        ' Pricelist, the two cost-calculation settings and the location decide the
                        ' joined selling price and the GPCalc column.
                        cmPartCheck.Parameters.AddWithValue("@SQPricelist", strCustomerPricelist).SqlDbType = SqlDbType.NVarChar
                        cmPartCheck.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel).SqlDbType = SqlDbType.Int
                        cmPartCheck.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP).SqlDbType = SqlDbType.Int
                        cmPartCheck.Parameters.AddWithValue("@SQLocName", strDefaultInvLocation).SqlDbType = SqlDbType.NVarChar

                        '  get the price by the document date
                        Dim decPriceByDocdate As Decimal? = Nothing
                        ' A failed price lookup is passed on to the lookup error handler below.
                        Try
                            decPriceByDocdate = GetPricebyDocDate(sPartNo, dtpCreateDate.DateTime, strCustomerPricelist)
                        Catch
                            decPriceByDocdate = Nothing
                            Throw
                        End Try


                        ' A miss leaves the function from inside this reader. The Finally still
                        ' closes the connection and clears blnGridEntered, but discount, tax,
                        ' upsell, contract pricing and the trailing-row check are all skipped.
                        Using dr As SqlClient.SqlDataReader = cmPartCheck.ExecuteReader()
                            If dr.HasRows Then
                                ' Set only while the found item's values are written into the row,
                                ' and cleared once the row is filled.
                                blnNewLine = True
                                dr.Read()
                                ' The canonical part number replaces the typed text; for example,
                                ' a scanned barcode is shown as the item's strPartNumber. Most
                                ' values are written both through the focused row and to Row by
                                ' field name.
                                dgDocItems.SetFocusedRowCellValue(strNumbers, CStr(dr(5)))
                                dgDocItems.SetCellValue(Row, "strNumbers", CStr(dr(5)))
                                sPartNo = CStr(dr(5))
                                dgDocItems.SetFocusedRowCellValue(strDescription, CStr(dr(0)))
                                ' The default sale quantity is rounded to whole units here. Types
                                ' other than 1 and 4 are forced back to 1 once the reader is
                                ' closed.
                                dgDocItems.SetFocusedRowCellValue(strQty, Math.Round(CDec(dr(19)), 0).ToString)
                                dgDocItems.SetFocusedRowCellValue(strUnit, CStr(dr(14)))
                                ' The sell-from-stock factor starts as the stock quantity. Types 1
                                ' and 4 later overwrite it with the quantity, and all other types
                                ' with 1.
                                dgDocItems.SetFocusedRowCellValue(strStockQty, CDec(dr(16)))
                                dgDocItems.SetCellValue(Row, "strStockQty", CStr(dr(16)))
                                dgDocItems.SetFocusedRowCellValue(strSellStockUnit, CStr(dr(15)))
                                dgDocItems.SetCellValue(Row, "strSellStockUnit", CStr(dr(15)))

                                ' Type 5 items always show the unit Each; every other type takes
                                ' the sell unit from ordinal 14.
                                If CInt(dr(2)) = 5 Then
                                    dgDocItems.SetFocusedRowCellValue(strUnit, "Each")
                                    dgDocItems.SetCellValue(Row, "strUnit", "Each")
                                Else
                                    dgDocItems.SetFocusedRowCellValue(strUnit, CStr(dr(14)))
                                    dgDocItems.SetCellValue(Row, "strUnit", CStr(dr(14)))
                                End If

                                If CInt(dr(2)) = 1 Then
                                    dgDocItems.SetFocusedRowCellValue(strStockQty, CDec(dr(16)))
                                    dgDocItems.SetCellValue(Row, "strStockQty", CStr(dr(16)))
                                End If


                                ' calculate the price
                                If decPriceByDocdate.HasValue Then
                                    ' With the show-zero-price flag set and nothing available (sum
                                    ' available 0 or less), the price is 0. Otherwise the
                                    ' document-date price is rounded to 2 places and formatted
                                    ' with grouping, so 1234.567 is shown as 1,234.57.
                                    If CBool(dr(13)) And CDec(dr(12)) <= 0 Then
                                        dgDocItems.SetFocusedRowCellValue(strPrice, CDec(0))
                                    Else
                                        dgDocItems.SetFocusedRowCellValue(strPrice, Math.Round(decPriceByDocdate.Value, 2).ToString("#,##0.00"))
                                    End If
                                Else
                                    ' No document-date price for the item gives a price of 0.
                                    dgDocItems.SetFocusedRowCellValue(strPrice, CDec(0))
                                End If

                                ' The amount starts as the unit price alone. It is recomputed from
                                ' quantity and discount after the reader closes.
                                dgDocItems.SetFocusedRowCellValue(strAmount, CDec(dgDocItems.GetFocusedRowCellValue("strPrice")))
                                ' The new type is written to the row here. The local intInvtype
                                ' used for pricing below is not refreshed from it.
                                dgDocItems.SetFocusedRowCellValue(strInvType, CInt(dr(2)))
                                ' The discount starts at 0 and is replaced by the discount matrix
                                ' lookup further down.
                                dgDocItems.SetFocusedRowCellValue(strDiscount, CDec(0))
                                dgDocItems.SetCellValue(Row, "strDiscount", CDec(0))

                                ' Type 11 takes as its buyout cost the plain standard cost from
                                ' the first query. Every other type goes through the cost
                                ' selection below.
                                If CInt(dr(2)) = 11 Then
                                    dgDocItems.SetCellValue(Row, "decBuyoutCost", decTotalCost)
                                Else
                                    Dim decBCost As Decimal = Nothing
                                    'set our buyout cost
                                    If Not CBool(dr(29)) = True Then
                                        ' Items that are not auto-built use GPCalc, which the
                                        ' query works out per item. Type 4 gives standard cost.
                                        ' Otherwise @SQGPCalcLPP selects last purchase price,
                                        ' standard cost, the higher of last purchase price and
                                        ' moving average cost, or the average when it is non-zero.
                                        ' A zero average always falls back to the last purchase
                                        ' price.
                                        decBCost = CDec(dr(18))
                                    Else
                                        ' Auto-built items are costed from their bill of materials
                                        ' instead, and type 4 uses the summed standard costs of
                                        ' the components.
                                        If CInt(dr(2)) = 4 Then
                                            decBCost = CDec(dr(32))
                                        Else
                                            ' Ordinal 31 is the summed last purchase prices of the
                                            ' components and 32 their summed standard costs.
                                            ' Ordinal 33 sums their average costs at location
                                            ' DEFAULT, 34 sums them at each component's own BOM
                                            ' location, and 35 sums their main-level averages.
                                            Select Case GPCalcLPP
                                                Case GPCalcLPP.Last_Purchase_Price
                                                    'Set decBuyoutCost to the LPP
                                                    decBCost = CDec(dr(31))
                                                Case GPCalcLPP.Standard_Total_Cost
                                                    'Set decBuyoutCost to the Standard Total Cost
                                                    decBCost = CDec(dr(32))
                                                Case GPCalcLPP.True_Margin
                                                    Select Case GPCalcInvLevel
                                                        Case GPCalcInvLevel.Locational_Moving_Average_Cost
                                                            'MAC Loc Calc. Figure out which is higher LPP or MAC
                                                            If Not CBool(dr(30)) Then
                                                                If CDec(dr(31)) > CDec(dr(33)) Then 'LPP > MAC
                                                                    decBCost = CDec(dr(31))
                                                                ElseIf CDec(dr(31)) < CDec(dr(33)) Then  'LPP < MAC
                                                                    decBCost = CDec(dr(33))
                                                                Else 'LPP = MAC
                                                                    If CDec(dr(33)) = 0 Then
                                                                        decBCost = CDec(dr(31))
                                                                    Else
                                                                        decBCost = CDec(dr(33))
                                                                    End If
                                                                End If
                                                            Else
                                                                If CDec(dr(31)) > CDec(dr(34)) Then 'LPP > MAC
                                                                    decBCost = CDec(dr(31))
                                                                ElseIf CDec(dr(31)) < CDec(dr(34)) Then  'LPP < MAC
                                                                    decBCost = CDec(dr(34))
                                                                Else 'LPP = MAC
                                                                    If CDec(dr(34)) = 0 Then
                                                                        decBCost = CDec(dr(31))
                                                                    Else
                                                                        decBCost = CDec(dr(34))
                                                                    End If
                                                                End If
                                                            End If

                                                        Case GPCalcInvLevel.Instance_Moving_Average_Cost


                                                            'MAC Main Calc. Figure out which is higher LPP or MAC
                                                            If CDec(dr(31)) > CDec(dr(35)) Then 'LPP > MAC
                                                                decBCost = CDec(dr(31))
                                                            ElseIf CDec(dr(31)) < CDec(dr(35)) Then  'LPP < MAC
                                                                decBCost = CDec(dr(35))
                                                            ElseIf CDec(dr(35)) = 0 Then  'LPP = MAC
                                                                decBCost = CDec(dr(31))
                                                            Else
                                                                decBCost = CDec(dr(35))
                                                            End If

                                                        Case Else
                                                            'Set decBuyoutCost to the LPP if GPCalcInvLevel is not set
                                                            decBCost = CDec(dr(31))
                                                    End Select

                                                Case GPCalcLPP.Margin_Adjusted_LRC

                                                    ' Takes the average cost when it is non-zero,
                                                    ' otherwise the last purchase price. For example,
                                                    ' average 0 and last purchase price 7.25 gives 7.25.
                                                    Select Case GPCalcInvLevel
                                                        Case GPCalcInvLevel.Locational_Moving_Average_Cost
                                                            ' Which average is used follows the same-location
                                                            ' flag, exactly as in the true-margin branch above.
                                                            If Not CBool(dr(30)) Then
                                                                If CDec(dr(33)) = 0 Then
                                                                    decBCost = CDec(dr(31))
                                                                Else
                                                                    decBCost = CDec(dr(33))
                                                                End If
                                                            Else
                                                                If CDec(dr(34)) = 0 Then
                                                                    decBCost = CDec(dr(31))
                                                                Else
                                                                    decBCost = CDec(dr(34))
                                                                End If

                                                            End If
                                                        Case GPCalcInvLevel.Instance_Moving_Average_Cost
                                                            If CDec(dr(35)) = 0 Then
                                                                decBCost = CDec(dr(31))
                                                            Else
                                                                decBCost = CDec(dr(35))
                                                            End If

                                                        Case Else
                                                            decBCost = CDec(dr(31))
                                                    End Select


                                                Case Else
                                                    'Set decBuyoutCost to the LPP if GPCalcLPP is not set
                                                    decBCost = CDec(dr(31))
                                            End Select
                                        End If
                                    End If

                                    ' The chosen cost is written only to Row, not through the
                                    ' focused row.
                                    dgDocItems.SetCellValue(Row, "decBuyoutCost", decBCost)
                                End If

                                ' Mass and volumetric weight scale with the sell-from-stock
                                ' factor. For example, mass 2.5 with factor 4 stores 10.
                                dgDocItems.SetFocusedRowCellValue(decMass, CDec(dr(25) * dr(16)))
                                dgDocItems.SetCellValue(Row, "decMass", CDec(dr(25) * dr(16)))
                                dgDocItems.SetFocusedRowCellValue(decVolumetricWeight, CDec(dr(26) * dr(16)))
                                dgDocItems.SetCellValue(Row, "decVolumetricWeight", CDec(dr(26) * dr(16)))
                                dgDocItems.SetFocusedRowCellValue(strUnitOfMeasure, CStr(dr(24)))
                                dgDocItems.SetCellValue(Row, "strUnitOfMeasure", CStr(dr(24)))

                                ' While document processing is active, the weight totals grow by
                                ' mass and volumetric weight times the absolute factor; a factor
                                ' of -3 adds three times the mass. Otherwise both totals are reset
                                ' to 0.
                                If blnActivateProcessingDoc Then
                                    decWeightTrack = CDec(dr(16))
                                    If decWeightTrack < 0 Then decWeightTrack = decWeightTrack * -1
                                    nudWeightCL.Value = CDec(nudWeightCL.Value + dr(25) * decWeightTrack)
                                    nudVolumetricCL.Value = CDec(nudVolumetricCL.Value + dr(26) * decWeightTrack)
                                Else
                                    nudWeightCL.Value = 0
                                    nudVolumetricCL.Value = 0
                                End If


                                ' Closed here so no reader stays open on the shared connection
                                ' while the location lookup and the later commands run.
                                dr.Close()


                                Dim strLocExist As String = FetchInvLocation(sPartNo)
                                ' The location text is fetched for the canonical part number, not
                                ' the typed text.
                                dgDocItems.SetCellValue(Row, dgDocItems.Columns.Item("strLocations"), strLocExist)

                                ' Only types 1 and 4 keep a real quantity, with stock qty
                                ' following qty. Every other type is forced to qty 1, stock qty
                                ' 1 and unit "Each", overriding the values set from the reader
                                ' above.
                                If CInt(dgDocItems.GetCellValue(Row, dgDocItems.Columns.Item("strInvType"))) = 1 Then
                                    dgDocItems.SetFocusedRowCellValue(strStockQty, CDec(dgDocItems.GetCellValue(Row, dgDocItems.Columns.Item("strQty"))))
                                    dgDocItems.SetCellValue(Row, "strStockQty", CDec(dgDocItems.GetCellValue(Row, dgDocItems.Columns.Item("strQty"))))
                                ElseIf CInt(dgDocItems.GetCellValue(Row, dgDocItems.Columns.Item("strInvType"))) = 4 Then
                                    dgDocItems.SetFocusedRowCellValue(strStockQty, CDec(dgDocItems.GetCellValue(Row, dgDocItems.Columns.Item("strQty"))))
                                    dgDocItems.SetCellValue(Row, "strStockQty", CDec(dgDocItems.GetCellValue(Row, dgDocItems.Columns.Item("strQty"))))
                                Else
                                    dgDocItems.SetFocusedRowCellValue(strQty, CDec(1))
                                    dgDocItems.SetCellValue(Row, "strQty", CDec(1))
                                    dgDocItems.SetFocusedRowCellValue(strStockQty, CDec(1))
                                    dgDocItems.SetCellValue(Row, "strStockQty", CDec(1))
                                    dgDocItems.SetFocusedRowCellValue(strUnit, "Each")
                                    dgDocItems.SetCellValue(Row, "strUnit", "Each")
                                    dgDocItems.SetFocusedRowCellValue(strSellStockUnit, "Each")
                                    dgDocItems.SetCellValue(Row, "strSellStockUnit", "Each")
                                End If


                                blnGridEntered = True
                                blnNewLine = False
                            Else
                                dr.Close()

                                Beep()
                                If Not blnDiscountLine Then
                                    strAutoSearch = sPartNo
                                End If
                                Exit Function

                            End If
                            dr.Close()
                        End Using

                        ' CHECK THAT NUMBERS ENTERED ARE INDEED NUMBERS
                        SetDecimal(Row, dgDocItems.GetFocusedRowCellValue("strNumbers").ToString)

                        ' recalc Gridline totals
                        dgDocItems.SetFocusedRowCellValue(strQty, Math.Round(CDec(dgDocItems.GetFocusedRowCellValue("strQty")), intDecPlaces).ToString)
                        ' strDiscountTax holds quantity times stock quantity to 4 places. For
                        ' example, quantity 3 and stock quantity 1 give 3.
                        dgDocItems.SetFocusedRowCellValue(strDiscountTax, Math.Round(CDec(CDec(dgDocItems.GetFocusedRowCellValue("strQty")) * CDec(dgDocItems.GetFocusedRowCellValue("strStockQty"))), 4))
                        dgDocItems.SetCellValue(Row, "strDiscountTax", Math.Round(CDec(CDec(dgDocItems.GetFocusedRowCellValue("strQty")) * CDec(dgDocItems.GetFocusedRowCellValue("strStockQty"))), 4))
                        ' The discount comes from the matrix row that pairs the customer's
                        ' category with the item's category. The customer is matched by the
                        ' customer number box against strCustName. Only the first row is read, and
                        ' no row leaves the discount at 0.
                        Dim cmDiscount As New SqlClient.SqlCommand("SELECT decDiscount FROM tblDiscountMatrix INNER JOIN " &
                                                                   "tblCustomers ON tblDiscountMatrix.strCustCategory = tblCustomers.strCustCategory INNER JOIN tblInv " &
                                                                   "ON tblDiscountMatrix.strInvCategory = tblInv.strCategory WHERE tblCustomers.strCustName = " &
                                                                   "@SQstrCustName AND tblInv.strPartNumber = @SQstrPartNumber", mSystemVariables.cn)
                        cmDiscount.Parameters.AddWithValue("@SQstrCustName", txtCustomerNumber.Text)
                        cmDiscount.Parameters.AddWithValue("@SQstrPartNumber", sPartNo)

                        Using dscResult As SqlClient.SqlDataReader = cmDiscount.ExecuteReader()
                            If dscResult.HasRows Then
                                dscResult.Read()
                                dgDocItems.SetFocusedRowCellValue(strDiscount, CDec(dscResult(0)))
                            Else
                                dgDocItems.SetFocusedRowCellValue(strDiscount, CDec(0))
                            End If
                            dscResult.Close()
                        End Using

                        ' Types 1 and 11 price by quantity, all others by stock quantity.
                        ' intInvtype is the type read on entry, before this lookup wrote the new
                        ' type.
                        Dim decthisqty As Decimal
                        If intInvtype = 1 Then
                            decthisqty = CDec(dgDocItems.GetFocusedRowCellValue("strQty"))

                        ElseIf intInvtype = 11 Then
                            decthisqty = CDec(dgDocItems.GetFocusedRowCellValue("strQty"))
                        Else
                            decthisqty = CDec(dgDocItems.GetFocusedRowCellValue("strStockQty"))
                        End If
                        Dim decthisPrice As Decimal = CDec(dgDocItems.GetFocusedRowCellValue("strPrice"))
                        Dim decDiscAmount As Decimal = 0
                        Dim decAmount As Decimal = 0

                        decAmount = Math.Round((decthisPrice * decthisqty), 2)
                        ' The discount is read by grid column index 8 and clamped: 100 or more is
                        ' set to 100 and cancels the whole amount, below 0 is set to 0. Otherwise
                        ' the rounded percentage is taken off. Example: price 10, quantity 3 and
                        ' discount 15 give 30.00 less 4.50, an amount of 25.50.
                        If CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) >= 100 Then
                            dgDocItems.SetFocusedRowCellValue(strDiscount, CDec(100))
                            decDiscAmount = decAmount * -1
                        Else
                            If CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) < 0 Then
                                dgDocItems.SetFocusedRowCellValue(strDiscount, CDec(0))
                                decDiscAmount = 0
                            Else
                                decDiscAmount = CDec(Math.Round((decAmount * (CDec(CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) / 100))), 2) * -1)
                            End If
                        End If

                        ' The amount is the unrounded product plus the rounded discount, rounded
                        ' again to 2 places.
                        decthisPrice = Math.Round(((decthisPrice * decthisqty) + decDiscAmount), 2)
                        dgDocItems.SetFocusedRowCellValue(strAmount, Math.Round(decthisPrice, 2))


                        ' With tax set up, the item's exemption names from tblInvEx are combined
                        ' with the customer exemptions in a new tax line object stored on the row,
                        ' using the form's strTaxCode. Without tax set up, the tax code is cleared
                        ' and no tax object is created.
                        If Not oTaxCodes.TaxNotSetup Then

                            Dim clTaxExempt As New NorreLio.Palladium.Common.Tax.clTaxExemptions
                            Dim cmTaxQuery As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", mSystemVariables.cn)
                            cmTaxQuery.Parameters.AddWithValue("@SQPart", sPartNo)
                            Using drTaxExempts As SqlClient.SqlDataReader = cmTaxQuery.ExecuteReader()
                                While drTaxExempts.Read
                                    clTaxExempt.Add(CStr(drTaxExempts(0)))
                                End While
                                drTaxExempts.Close()
                            End Using
                            dgDocItems.SetFocusedRowCellValue(strTaxCodes, strTaxCode)
                            Dim clTaxLn As New NorreLio.Palladium.Common.Tax.clTaxLine(oTaxCodes, oCustomerExemptions, clTaxExempt)
                            clTaxLn.InputTaxCode = strTaxCode
                            dgDocItems.SetFocusedRowCellValue(strTaxObject, clTaxLn)

                        Else
                            dgDocItems.SetFocusedRowCellValue(strTaxCodes, "")
                        End If


                        ' The new tax object gets the final line amount and code, and the row's
                        ' tax total is written only when the line is valid.
                        If Not oTaxCodes.TaxNotSetup Then
                            Try
                                Dim clTaxLn As NorreLio.Palladium.Common.Tax.clTaxLine = CType(dgDocItems.GetFocusedRowCellValue("strTaxObject"), NorreLio.Palladium.Common.Tax.clTaxLine)
                                clTaxLn.InputLineAmount = CType(dgDocItems.GetFocusedRowCellValue("strAmount"), Decimal)
                                clTaxLn.InputTaxCode = CType(dgDocItems.GetFocusedRowCellValue("strTaxCodes"), String)
                                If Not clTaxLn.LineNotValid Then dgDocItems.SetFocusedRowCellValue(strTaxs, clTaxLn.ReturnTotalTax())
                            Catch ex As Exception

                                Throw ex
                            End Try
                        End If

                        ' Upsell items are not fetched when copying without upsell or when the
                        ' document total is negative.
                        If Not (blnCopyNoUpsell Or nudTotal.Value < 0) Then
                            FetchUpsellItems(sPartNo, False)
                        End If

                    Catch ex As Exception
                        ' A lookup failure is shown and ends the function. The Finally still runs,
                        ' but contract pricing and the trailing-row check do not.
                        mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                        Exit Function
                    Finally
                        Try
                            ' Any error while closing is swallowed, so it cannot replace an
                            ' exception already being handled.
                            If mSystemVariables.cn.State <> ConnectionState.Closed Then
                                mSystemVariables.cn.Close()
                            End If
                        Catch
                        End Try
                        ' Cleared on every way out of the lookup, whether it found the item,
                        ' missed, or failed.
                        blnGridEntered = False
                    End Try

                    ' Contract pricing reruns only after a lookup that found the item and finished
                    ' without error.
                    CalcContractPricing()
                End If


                ' --------------- Entered in the Description Field --------------------------------------------

                If Col = 3 Then
                    ' The description is cut to its first 500 characters.
                    If Len(CStr(dgDocItems.GetCellValue(Row, 3))) > 500 Then
                        dgDocItems.SetCellValue(Row, "strDescription", Mid(CStr(dgDocItems.GetCellValue(Row, 3)), 1, 500))
                    End If
                End If

                '---------------- Entered in the Quantity Field ---------------------------------------------

                If Col = 4 Then
                    'check the values for quantity in the grid 

                    SetDecimal(Row, "")

                    blnDTLinesChanged = True

                    ' A zero quantity becomes 1 and shows a warning. A negative quantity is
                    ' rounded to intDecPlaces and made positive, so -4 becomes 4.
                    If CDec(dgDocItems.GetFocusedRowCellValue("strQty")) = 0 Then
                        dgDocItems.SetFocusedRowCellValue("strQty", CDec(1))
                        System.Windows.MessageBox.Show("Quantity Cannot Be Zero", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Warning)
                    ElseIf CDec(dgDocItems.GetCellValue(Row, 4)) < 0 Then
                        dgDocItems.SetCellValue(Row, "strQty", Math.Round(CDec(dgDocItems.GetCellValue(Row, 4)), intDecPlaces) * CDec(-1))
                    End If

                    dgDocItems.SetFocusedRowCellValue("strQty", Math.Round(CDec(dgDocItems.GetFocusedRowCellValue("strQty")), intDecPlaces))
                    ' Unlike the part-number branch, this branch always prices by quantity,
                    ' whatever the type. It uses the same discount clamp: price 4.00, quantity 2.5
                    ' and discount 10 give 10.00 less 1.00, an amount of 9.00.
                    Dim decthisqty As Decimal = CDec(dgDocItems.GetFocusedRowCellValue("strQty"))
                    Dim decthisPrice As Decimal = CDec(dgDocItems.GetFocusedRowCellValue("strPrice"))
                    Dim decDiscAmount As Decimal = 0
                    Dim decAmount As Decimal = 0

                    decAmount = Math.Round((decthisPrice * decthisqty), 2)
                    If CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) >= 100 Then
                        dgDocItems.SetFocusedRowCellValue(strDiscount, CDec(100))
                        decDiscAmount = decAmount * -1
                    Else
                        If CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) < 0 Then
                            dgDocItems.SetFocusedRowCellValue(strDiscount, CDec(0))
                            decDiscAmount = 0
                        Else
                            decDiscAmount = CDec(Math.Round((decAmount * (CDec(CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) / 100))), 2) * -1)
                        End If
                    End If
                    decthisPrice = Math.Round(((decthisPrice * decthisqty) + decDiscAmount), 2)
                    dgDocItems.SetCellValue(Row, "strAmount", decthisPrice)

                    If Not oTaxCodes.TaxNotSetup Then
                        Try
                            Dim clTaxLn As NorreLio.Palladium.Common.Tax.clTaxLine
                            clTaxLn = CType(dgDocItems.GetFocusedRowCellValue("strTaxObject"), NorreLio.Palladium.Common.Tax.clTaxLine)

                            ' When manual tax is to be kept and the line has manual tax, every
                            ' detail line's entered tax is set to the row's current tax total
                            ' before the total is recomputed. With blnIgnoreManualTax set but no
                            ' manual tax on the line, the tax is left as it was. Otherwise tax is
                            ' recomputed from the new amount and code.
                            If blnIgnoreManualTax And clTaxLn.ReturnManualTax = True Then
                                For intListLine As Integer = 0 To clTaxLn.Count - 1
                                    clTaxLn.DetailLine(intListLine).EnterTaxAmount = CType(dgDocItems.GetFocusedRowCellValue("strTaxs"), Decimal)
                                Next

                                If Not clTaxLn.LineNotValid Then dgDocItems.SetFocusedRowCellValue(strTaxs, clTaxLn.ReturnTotalTax())
                            ElseIf Not blnIgnoreManualTax Then
                                clTaxLn.InputLineAmount = CType(dgDocItems.GetFocusedRowCellValue("strAmount"), Decimal)
                                clTaxLn.InputTaxCode = CType(dgDocItems.GetFocusedRowCellValue("strTaxCodes"), String)
                                If Not clTaxLn.LineNotValid Then dgDocItems.SetFocusedRowCellValue(strTaxs, clTaxLn.ReturnTotalTax)
                            End If
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                    ' Back-order handling and contract pricing run after the new amount and tax
                    ' are in the row.
                    BackOrderRequest(Row, False)
                    CalcContractPricing()

                End If


                '----------------------------------Units Field-----------------------------------------------------------
                If Col = 6 Then
                    'check the unit field value 
                    If Len(CStr(dgDocItems.GetCellValue(Row, 6))) > 15 Then
                        ' The unit text is cut to its first 15 characters.
                        dgDocItems.SetCellValue(Row, "strUnit", Mid(CStr(dgDocItems.GetCellValue(Row, 6)), 1, 15))
                    End If
                End If

                '----------------------------------Price Field----------------------------------------------------------
                If Col = 7 Then
                    blnDTLinesChanged = True
                    ' A negative price is made positive, so -12.50 becomes 12.50.
                    If CDec(dgDocItems.GetCellValue(Row, 7)) < 0 Then
                        dgDocItems.SetCellValue(Row, "strPrice", CDec(dgDocItems.GetCellValue(Row, 7)) * CDec(-1))
                    End If

                    Dim thisqty As Decimal
                    ' Types 1 and 11 price by the quantity column (index 4), other types by column
                    ' index 12. The type is the one read on entry from the focused row.
                    If intInvtype = 1 Or intInvtype = 11 Then
                        thisqty = CDec(dgDocItems.GetCellValue(Row, 4))
                    Else
                        thisqty = CDec(dgDocItems.GetCellValue(Row, 12))
                    End If


                    Dim thisPrice As Decimal = CDec(dgDocItems.GetCellValue(Row, 7))
                    Dim DiscAmount As Decimal = 0
                    Dim iAmount As Decimal = 0

                    iAmount = Math.Round((thisPrice * thisqty), 2)
                    If CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) >= 100 Then
                        dgDocItems.SetCellValue(Row, "strDiscount", CDec(100))
                        DiscAmount = iAmount * -1
                    Else
                        If CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) < 0 Then
                            dgDocItems.SetCellValue(Row, "strDiscount", CDec(0))
                            DiscAmount = 0
                        Else
                            DiscAmount = CDec(Math.Round((iAmount * (CDec(CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) / 100))), 2) * -1)
                        End If
                    End If
                    thisPrice = Math.Round(((thisPrice * thisqty) + DiscAmount), 2)
                    dgDocItems.SetCellValue(Row, "strAmount", thisPrice)

                    CalcContractPricing()

                    ' Re-enters with column 9, which matches no branch, so the call only clears
                    ' strAutoSearch and runs ValidateGridAddNewIfNeeded. This outer call then runs
                    ' the check again at its end.
                    FlxAfterEdit(9, Row, "")


                End If


                '----------------------------------Discount Field----------------------------------------------------------
                If Col = 8 Then
                    ' Same amount rule as the price branch, but without making a negative price
                    ' positive and without rerunning contract pricing.
                    blnDTLinesChanged = True

                    Dim thisqty As Decimal
                    If intInvtype = 1 Or intInvtype = 11 Then
                        thisqty = CDec(dgDocItems.GetCellValue(Row, 4))
                    Else
                        thisqty = CDec(dgDocItems.GetCellValue(Row, 12))
                    End If


                    Dim thisPrice As Decimal = CDec(dgDocItems.GetCellValue(Row, 7))
                    Dim DiscAmount As Decimal = 0
                    Dim iAmount As Decimal = 0

                    iAmount = Math.Round((thisPrice * thisqty), 2)
                    If CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) >= 100 Then
                        dgDocItems.SetCellValue(Row, "strDiscount", CDec(100))
                        DiscAmount = iAmount * -1
                    Else
                        If CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) < 0 Then
                            dgDocItems.SetCellValue(Row, "strDiscount", CDec(0))
                            DiscAmount = 0
                        Else
                            DiscAmount = CDec(Math.Round((iAmount * (CDec(CDec(TryCast(dgDocItems, DevExpress.Xpf.Grid.DataControlBase).GetCellValue(Row, 8)) / 100))), 2) * -1)
                        End If
                    End If
                    thisPrice = Math.Round(((thisPrice * thisqty) + DiscAmount), 2)
                    dgDocItems.SetCellValue(Row, "strAmount", thisPrice)

                    FlxAfterEdit(9, Row, "")

                End If

            Catch ex As Exception
                ' Errors from the description, quantity, unit, price and discount branches end up
                ' here, and the trailing-row check below still runs.
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            End Try

            ' Runs after every branch that reaches the end, including after errors shown by the
            ' outer handler. Early exits from the part-number branch skip it, except the
            ' empty-entry case, which calls it itself.
            ValidateGridAddNewIfNeeded(False, False)

        End Function

#End Region


    End Class
End Namespace
