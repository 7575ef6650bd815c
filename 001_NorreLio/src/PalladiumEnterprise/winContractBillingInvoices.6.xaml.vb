' Looks up a part number or barcode typed into the focused line of the contract billing invoice
' grid and fills that line from inventory: stored part number, description, default quantity,
' units, dated price, mass, location, matrix discount and tax setup. The lookups run one after
' another on the shared form connection cn, and every value is written to the row handle captured
' once from the focused row. Once the line is built, the row is converted to a SalesEntity, run
' through the minimum tax value helper and written back to the grid; upsell items may then be
' fetched. Form flags such as blnGridEntered, blnNewLine and blnDTLinesChanged are set along the
' way, and Finally closes the connection once the Try block has been entered.
Imports Palladium.Common
Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports NorreLio.PalladiumEnterprise.Views
Imports NorreLio.Palladium
Imports NorreLio.Palladium.Common
Imports Palladium.Common.Enums
Imports Palladium.ViewModels
Imports Palladium.Entities
Imports Palladium.Views
Imports Palladium.ViewModels.HelperClasses

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

    ''' <summary>
    ''' Returns True only when a matching item was found and the focused row was filled. It returns
    ''' False (the Boolean default reached through Exit Function) when no customer is entered, when
    ''' strPart is empty, when no active and permitted item matches, or after any exception, which
    ''' is first shown through ErrorDialog.
    ''' </summary>
    Private Function CheckItemExistOrNot(ByVal strPart As String) As Boolean
        If Len(txtCustomerNumber.Text) = 0 Then
            Exit Function
        End If

        Dim value As New Decimal()

        ' Let runtime know we are changing data in memory so it is marked in case we need to RESET.
        ' We need this in case the user cancels an insert
        blnDTLinesChanged = True

        Try
            ' An empty part only lets the grid decide whether it needs a new row. No database work
            ' is done and the result is False.
            If Len(strPart) = 0 Then
                ' we don't have a part
                ValidateGridAddNewIfNeeded(False, False)
                Exit Function
            End If

            ' cn is shared form state. It is opened here only when needed and closed again in the
            ' Finally block.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim LastPPUnit As Decimal
            Dim cmdFindStdCost As New SqlClient.SqlCommand
            With cmdFindStdCost
                .Connection = cn
                .CommandText = "SELECT ISNULL(decStandardCost,0) FROM tblInv WHERE strPartNumber = @SQPartNumber"
                .Parameters.AddWithValue("@SQPartNumber", strPart)
                LastPPUnit = CType(.ExecuteScalar(), Decimal)
            End With

            'Populate Itm Description, unit & price...
            Dim cmd As New SqlClient.SqlCommand
            Dim strCommand As String = ""
            cmd.Connection = cn
            ' GPCalc chooses a cost for each item. Type 4 items always use decStandardCost.
            ' Otherwise @SQGPCalcLPP selects the cost: 0 gives decLastPPUnit, 1 gives
            ' decStandardCost, 2 gives the higher of last purchase price and average cost, 3 gives
            ' average cost unless it is zero, and any other value gives decLastPPUnit.
            strCommand = "SELECT tblInv.strDesc, tblInv.strStockUnit, tblInv.intType, tblInv.bitAllowPriceChg, tblInvPrice.decSelling, tblInv.strPartNumber,tblInv.strField1,tblInv.strField2,tblInv.strField3,tblInv.strField4,tblInv.strField5,tblInv.strField6,tblInv.decSumAvail,ISNULL(tblPricelists.bitShowZeroSellingPrice, 0) AS bitShowZeroSellingPrice, tblInv.strSellUnit, tblInv.strSellStockUnit, tblInv.decSellFromStock, tblInv.bitInvSerialType, CASE WHEN intType = 4 THEN tblInv.decStandardCost "
            strCommand &= "ELSE "
            strCommand &= "CASE @SQGPCalcLPP "
            strCommand &= "WHEN 0 THEN tblInv.decLastPPUnit "
            strCommand &= "WHEN 1 THEN tblInv.decStandardCost "
            strCommand &= "WHEN 2 THEN "
            ' Average cost is decValue / decOnHand. It comes from the tblInvExt row for @SQLocName
            ' when @SQGPCalcInvLevel is 0, and from the item's decSumValue / decSumOnHand when it
            ' is 1. Zero on hand or a missing location row yields 0, and any other level falls
            ' back to decLastPPUnit.
            strCommand &= "CASE @SQGPCalcInvLevel "
            strCommand &= "WHEN 0 THEN "
            strCommand &= "CASE "
            ' Mode 2 example: a last price of 10 and a location value of 300 over 20 on hand give
            ' an average of 15, so 15 is used. With 0 on hand the average is 0 and 10 is kept.
            ' Equal values give the same result either way.
            strCommand &= "WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) THEN tblInv.decLastPPUnit "
            strCommand &= "ELSE "
            strCommand &= "CASE "
            strCommand &= "WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) "
            strCommand &= "THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) "
            strCommand &= "ELSE "
            strCommand &= "CASE "
            strCommand &= "WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 THEN tblInv.decLastPPUnit "
            strCommand &= "ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) "
            strCommand &= "END "
            strCommand &= "END "
            strCommand &= "END "
            strCommand &= "WHEN 1 THEN "
            strCommand &= "CASE "
            strCommand &= "WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit "
            strCommand &= "ELSE "
            strCommand &= "CASE "
            strCommand &= "WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) "
            strCommand &= "THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) "
            strCommand &= "ELSE "
            strCommand &= "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit "
            strCommand &= "ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) "
            strCommand &= "END "
            strCommand &= "END "
            strCommand &= "END "
            strCommand &= "ELSE "
            strCommand &= "tblInv.decLastPPUnit END "
            ' Mode 3 ignores the last price unless the average is zero. A last price of 10 and an
            ' average of 8 yield 8 here, whereas mode 2 would yield 10.
            strCommand &= "WHEN 3 THEN "
            strCommand &= "CASE @SQGPCalcInvLevel "
            strCommand &= "WHEN 0 THEN "
            strCommand &= "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 THEN tblInv.decLastPPUnit "
            strCommand &= "ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) "
            strCommand &= "END "
            strCommand &= "WHEN 1 THEN "
            strCommand &= "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit "
            strCommand &= "ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) "
            strCommand &= "END "
            strCommand &= "ELSE tblInv.decLastPPUnit "
            strCommand &= "END "
            strCommand &= "ELSE tblInv.decLastPPUnit "
            strCommand &= "END "
            strCommand &= "END "
            ' The entered text matches the part number or either barcode. Because of the LEFT
            ' JOIN on the customer's price list, an item passes whether or not it has a price row
            ' for that list. Inactive items never match.
            strCommand &= "AS GPCalc, tblInv.decDefSaleQty, tblInv.bitVoucherEnabled, ISNULL(tblInv.strVoucherCode, '') AS strVoucherCode, tblInv.strDimProCode, tblInv.strExtendedDesc, tblInv.strUnitOfMeasure, tblInv.decMass, tblInv.decVolumetricWeight " _
                    & " FROM tblInv LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber AND tblInvPrice.strPricelist = @SQPricelist LEFT OUTER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist " _
                    & "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND tblInv.bitInactive = 0 "

            ' Outside BP tools mode, an item is visible only if its category has no tblInvCatSec
            ' rows, or has rows and one of them names the current user. Type 5 items bypass the
            ' category check entirely.
            If MainForm.blnBPToolsMode = False Then
                strCommand &= " AND (tblInv.strCategory IN (" &
                               "SELECT tblInvCat.strCategory " &
                               "FROM tblInvCat LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory " &
                               "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 " &
                               "OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 " &
                               "AND tblInvCatSec.strUserName = @SQUserName)) OR tblInv.intType = 5)"
                ' The user name parameter is added only in this branch, because only this filter
                ' refers to it.
                cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If

            cmd.CommandText = strCommand

            ' The same text is bound to both parameters, so one entry can match the part number,
            ' strBarCode or strBarCode2.
            cmd.Parameters.AddWithValue("@SQPart", strPart).SqlDbType = SqlDbType.NVarChar
            cmd.Parameters.AddWithValue("@SQBarCode", strPart).SqlDbType = SqlDbType.NVarChar
            cmd.Parameters.AddWithValue("@SQPricelist", strCustomerPricelist).SqlDbType = SqlDbType.NVarChar
            cmd.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel).SqlDbType = SqlDbType.Int
            cmd.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP).SqlDbType = SqlDbType.Int
            ' In VB a string compared with Nothing is also equal when it is empty, so a blank
            ' location falls back to the user's default. The form field keeps that value for later
            ' calls.
            If strDefaultInvLocation = Nothing Then
                strDefaultInvLocation = PL_oCurrentUser.DefaultInvLocation
            End If
            cmd.Parameters.AddWithValue("@SQLocName", strDefaultInvLocation).SqlDbType = SqlDbType.NVarChar

            ' A failure while looking up the dated price is passed on to the error handler
            ' below.
            Dim decPriceByDocDate As Decimal? = Nothing
            Try
                decPriceByDocDate = GetPricebyDocDate(strPart, dtpCreateDate.DateTime, strCustomerPricelist)
            Catch
                decPriceByDocDate = Nothing
                Throw
            End Try

            ' The row handle is captured once, before any cell is written. Every later read and
            ' write goes through this handle rather than the focus, which is moved below.
            Dim intGridRowHandle As Integer = tableView1.FocusedRowHandle

            Dim qty As Decimal
            Dim Price As Decimal
            Dim Discount As Decimal
            Dim Amount As Decimal
            Dim dtl As Decimal

            ' Column ordinals below follow the SELECT list: 0 description, 2 type, 5 part number,
            ' 12 available sum, 13 show-zero flag, 14 sell unit, 15 sell stock unit, 16
            ' sell-from-stock factor, 19 default sale quantity, 24 unit of measure, 25 mass, 26
            ' volumetric weight. Reordering the query shifts all of these.
            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                ' When the text matches more than one item, only the first row returned is used.
                If reader.HasRows = True Then
                    reader.Read()

                    Dim QuantityValue As Decimal = 1

                    If strDefaultInvLocation = Nothing Then
                        strDefaultInvLocation = PL_oCurrentUser.DefaultInvLocation
                    End If

                    ' Writes the item's stored part number rather than the typed text, so a
                    ' scanned barcode is replaced by the part number. The discount lookup later
                    ' reads this cell.
                    dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strNumbers"), CType(reader.Item(5), String))

                    ' Set number on editor as well, since it won't set value if the cursor is inside text editor
                    Dim objActiveEditor = TryCast(tableView1.ActiveEditor, TextEdit)

                    If Not objActiveEditor Is Nothing Then
                        objActiveEditor.Text = CType(reader.Item(5), String)
                    End If

                    dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strDescription"), CType(reader.Item(0), String))
                    blnGridEntered = True

                    ' The item's default sale quantity becomes the line quantity and the upsell
                    ' quantity, shown to two decimals.
                    Dim tempdecQty As Decimal = CType(reader.Item(19), Decimal)
                    'Ticket# 2014073110000095 - Quantity field on CustSO and SalesDoc are different from each other.
                    decQuantityUpsell = tempdecQty
                    qty = tempdecQty
                    dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strQty"), Math.Round(qty, 2))
                    tableView1.FocusedColumn = dgDocItems.Columns("strDescription")

                    If CType(reader.Item(2), Integer) = InvLType.Comment Then
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strUnit"), "Each")
                    Else
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strUnit"), CType(reader.Item(14), String))
                    End If

                    ' Stock quantity is the conversion factor from sell unit to stock unit.
                    ' Inventory items take decSellFromStock; every other type uses 1.
                    If CType(reader.Item(2), Integer) <> InvLType.Inventory Then
                        'unit conversion
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strStockQty"), Decimal.One)
                    Else
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strStockQty"), CType(reader.Item(16), Decimal))
                    End If

                    dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strSellStockUnit"), CType(reader.Item(15), String))
                    dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strInvType"), CType(reader.Item(2), Integer))

                    If decPriceByDocDate.HasValue Then
                        ' When the price list shows zero prices and the item's available sum is
                        ' zero or less, the price is forced to 0. The same happens when no dated
                        ' price exists. The starting amount equals this price, before any
                        ' discount.
                        If CType(reader.Item(13), Boolean) = True And CType(reader.Item(12), Decimal) <= 0 Then
                            dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strPrice"), Math.Round(0D, 2))
                        Else
                            dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strPrice"), Math.Round(decPriceByDocDate.Value, 2).ToString("#,##0.00"))
                        End If
                    Else
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strPrice"), Math.Round(0D, 2))
                    End If

                    Amount = CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strPrice")), Decimal)
                    dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strAmount"), Amount)

                    Discount = 0
                    dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscount"), Math.Round(0D, 2))

                    'Set mass and volumetric weight
                    dgDocItems.SetFocusedRowCellValue(decMass, CType(reader.Item(25) * reader.Item(16), Decimal))
                    ' Line mass is the item mass times the sell-from-stock factor; for example,
                    ' mass 0.5 with factor 12 gives 6. Both the focused-row setter and the handle
                    ' setter are used.
                    dgDocItems.SetCellValue(intGridRowHandle, "decMass", CType(reader.Item(25) * reader.Item(16), Decimal))

                    dgDocItems.SetFocusedRowCellValue(decVolumetricWeight, CType(reader.Item(26) * reader.Item(16), Decimal))
                    dgDocItems.SetCellValue(intGridRowHandle, "decVolumetricWeight", CType(reader.Item(26) * reader.Item(16), Decimal))

                    'added unit of measure
                    dgDocItems.SetFocusedRowCellValue(strUnitOfMeasure, CType(reader.Item(24), String))
                    dgDocItems.SetCellValue(intGridRowHandle, "strUnitOfMeasure", CType(reader.Item(24), String))

                    'handle weight for Round-Trip RMA here
                    If blnActivateProcessingDoc = True Then
                        ' For a processing document, the totals grow by mass and volume times the
                        ' absolute conversion factor. A factor of -3 with mass 2 adds 6; the line
                        ' quantity is not included.
                        value = CType(reader.Item(16), Decimal)
                        If value < 0 Then
                            ' If it's a credit note then the item is a return (and output is always a positive number)
                            value = value * -1
                        End If
                        nudWeightCL.Value += reader.Item(25) * value
                        nudVolumetricCL.Value += reader.Item(26) * value
                    Else
                        ' Outside a processing document the weight and volume totals are reset to
                        ' zero on every lookup.
                        nudWeightCL.Value = 0
                        nudVolumetricCL.Value = 0
                    End If

                    ' The reader is closed here, before the location lookup and the later
                    ' commands, so it no longer holds the shared connection. The Close at the end
                    ' of the Using then acts on a reader that is already closed.
                    reader.Close()

                    ' Auto set warehouse location - Start
                    dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strLocations"), FetchInvLocation(strPart))
                    ' Auto set warehouse location - End

                    If CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strInvType")), Integer) = InvLType.Inventory Then
                        ' For inventory, strDiscountTax holds quantity times stock factor, rounded
                        ' to 4 places: 2 × 12 = 24.
                        dtl = CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strQty")), Decimal) * CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strStockQty")), Decimal)
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscountTax"), Math.Round(dtl, 4))
                    ElseIf CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strInvType")), Integer) = InvLType.Labour Then
                        ' Labour items have a stock factor of 1, so their quantity is copied as it
                        ' is.
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscountTax"), CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strQty")), Decimal))
                    Else
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strQty"), Decimal.One)
                        ' Items that are neither inventory nor labour get quantity 1 and stock
                        ' quantity 1, so the later strDiscountTax recalculation gives 1 × 1 =
                        ' 1.
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strStockQty"), Decimal.One)
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strUnit"), "Each")
                        dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strSellStockUnit"), "Each")
                    End If

                    blnGridEntered = True
                    blnNewLine = False

                Else
                    ' No matching item leaves the row untouched and returns False. The Finally
                    ' block still closes cn.
                    Return False
                End If
                reader.Close()
            End Using

            ' 18/09/2010 Ticket #2010083010000082 - CustomerDefinedDiscount field not giving error for sales orders.
            dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscount"), Math.Round(0D, 2))
            ' Recomputed for every type from the current cells, before the quantity is rounded.
            ' The unrounded product is kept; for example, 2.5 × 12 = 30.
            dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscountTax"), Math.Round(CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strQty")), Decimal) * CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strStockQty")), Decimal), 4))
            ' Whole-number rounding uses .NET's default round-half-to-even, so 2.5 becomes "2" and
            ' 3.5 becomes "4". The quantity is stored as text.
            dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strQty"), Math.Round(CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strQty")), Decimal), 0).ToString)

            'Populate Discount
            'Implementation of discount matrix
            'PA-142 - Predefined Discount Rate
            Dim cmdDiscount As New SqlClient.SqlCommand("SELECT decDiscount FROM tblDiscountMatrix " &
                                                        "INNER JOIN tblCustomers " &
                                                        "ON tblDiscountMatrix.strCustCategory = tblCustomers.strCustCategory " &
                                                        "INNER JOIN tblInv " &
                                                        "ON tblDiscountMatrix.strInvCategory = tblInv.strCategory " &
                                                        "WHERE tblCustomers.strCustName = @SQstrCustName " &
                                                        "AND tblInv.strPartNumber = @SQstrPartNumber", cn)
            ' The customer is matched by strCustName against the text in txtCustomerNumber. The
            ' part number comes from the strNumbers cell set above, so a barcode entry still finds
            ' its matrix row.
            cmdDiscount.Parameters.AddWithValue("@SQstrCustName", txtCustomerNumber.Text)
            cmdDiscount.Parameters.AddWithValue("@SQstrPartNumber", CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strNumbers")), String))
            Using readerDiscount As SqlClient.SqlDataReader = cmdDiscount.ExecuteReader()
                ' Only the first matrix row is used. With no row for this customer and item
                ' category pair, the discount is zero.
                If readerDiscount.HasRows = True Then
                    readerDiscount.Read()
                    dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscount"), CType(Math.Round(readerDiscount(0), 2), Decimal))
                Else
                    dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscount"), Decimal.Zero)
                End If

                readerDiscount.Close()
            End Using
            'PA-142 - Predefined Discount Rate

            qty = CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strQty")), Decimal)
            Price = CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strPrice")), Decimal)
            'precalculate total amount before discount
            Dim DiscountValue As Decimal = 0
            Dim TotalAmount As Decimal = 0

            TotalAmount = Math.Round(Price * qty, 2)
            ' Discounts of 100 or more are clamped to 100 and cancel the whole total, and negative
            ' ones are reset to 0. Example: price 40, quantity 3 and discount 12.5 give a total of
            ' 120, a discount of -15 and an amount of 105.
            If CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscount")), Decimal) >= 100 Then
                'allow 100 discount
                dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscount"), 100D)
                DiscountValue = -TotalAmount
            ElseIf CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscount")), Decimal) < 0 Then
                ' 24/03/2011 Ticket #2011032310000099
                dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscount"), Math.Round(0D, 2))
                DiscountValue = 0
            Else
                DiscountValue = Math.Round(TotalAmount * (CType(dgDocItems.GetCellValue(intGridRowHandle, dgDocItems.Columns("strDiscount")), Decimal) / 100), 2) * (-1)
            End If

            ' The amount is recomputed from the unrounded product plus the already rounded
            ' discount, then rounded to two places.
            Amount = Math.Round((Price * qty) + DiscountValue, 2)
            dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strAmount"), Math.Round(Amount, 2))

            ' Tax is set up only when tax codes exist. Otherwise the line gets an empty tax code
            ' and no tax object.
            If (oTaxCodes.TaxNotSetup = False) Then
                Dim taxExemptions As New Tax.clTaxExemptions

                ' Each strTaxName row for the item in tblInvEx is added to the item's exemption
                ' list.
                Dim cmdTaxExemp As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                cmdTaxExemp.Parameters.AddWithValue("@SQPart", strPart)
                Using readerTaxExemp As SqlClient.SqlDataReader = cmdTaxExemp.ExecuteReader()
                    While readerTaxExemp.Read()
                        taxExemptions.Add(readerTaxExemp(0))
                    End While

                    readerTaxExemp.Close()
                End Using

                'precalculate tax and total amount
                dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strTaxCodes"), strTaxCode)

                ' The tax line combines the form's tax codes, the customer's exemptions and this
                ' item's exemptions. It is stored in the row so later totals can use it.
                Dim taxline As Tax.clTaxLine = New Tax.clTaxLine(oTaxCodes, oCustomerExemptions, taxExemptions)
                taxline.InputTaxCode = strTaxCode
                dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strTaxObject"), taxline)

            Else
                dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("strTaxCodes"), "")
            End If

            ' The row is turned into a SalesEntity and handed to the minimum tax value helper.
            ' FromEntityToGrid then writes the entity back, so whatever the helper changes reaches
            ' the grid.
            Dim documentEntity As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(intGridRowHandle))

            ' A picked document number is used when present; otherwise the number in txtDocNumber
            ' is passed.
            MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.winContractBillingInvoices, documentEntity, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, IIf(String.IsNullOrWhiteSpace(PickedDocumentNumber), txtDocNumber.Text, PickedDocumentNumber), False, 0D)

            FromEntityToGrid(documentEntity)

            'Added parameter to the method FetchUpsellitem for Ticket# 2016072710000082 - Inconsistency between MFG price on the item after an invoice is finished.
            dgDocItems.SetCellValue(intGridRowHandle, dgDocItems.Columns("blnIsInserted"), True)

            ' Upsell items are fetched only when copying has not disabled them and the document
            ' total is not negative.
            If blnCopyNoUpsell = False And nudTotal.Value >= 0 Then
                FetchUpsellItems(strPart, False)
            End If

            blnSNLotCancelled = False
            dgDocItems.View.AllowEditing = True

            If blnBuyoutItemSelected = True Then
                blnBuyoutItemSelected = False
            End If

            blnGridEntered = False
            blnGridInvExists = False

            dgDocItems.RefreshRow(intGridRowHandle)

            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            Return False
        Finally
            Try
                ' ConnectionState converts to Boolean, so any state other than Closed (0) closes
                ' cn. Errors from Close are swallowed so they cannot replace the return value or
                ' the original exception.
                If cn.State Then cn.Close()
            Catch
            End Try
            ' blnGridEntered is cleared on every exit from the Try block, including the no-match
            ' and error returns.
            blnGridEntered = False
        End Try
    End Function

End Class
End Namespace
