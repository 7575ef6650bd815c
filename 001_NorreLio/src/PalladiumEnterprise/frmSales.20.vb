' Handles the end of a cell edit in the sales document grid, choosing its work by which column
' changed. A part number edit looks the item up in SQL Server on the form's shared connection cn
' and fills the whole row: description, quantities, units, price, cost, discount, tax line, bin,
' serial state, and stock and margin checks. Quantity, price, discount, total, tax code and stock
' quantity edits recompute the line total and tax, and ask an authorized user to approve price or
' discount changes when the current user lacks the rights. Dependent columns are refreshed by
' calling the handler again for them, with flags that stop repeated prompts. Form-level flags and
' the btnRecord tag tie it to recording and document conversion.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports C1.C1Excel
Imports Palladium.Entities
Imports Palladium.ViewModels.HelperClasses
Imports Palladium.Common.Enums
Imports Palladium.BusinessService.HelperService
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Col selects the branch, and each If below matches one column. Several branches call
    ''' FlxAfterEdit again for COL_DISC_PERC, COL_LINE_MARGIN_PERC, COL_SEL_PRICE or column 4. The
    ''' optional flags let those nested calls skip steps: blnLineDiscOveride skips the discount
    ''' approval, blnBypassMarginAuth skips the minimum-margin prompt, blnIgnoreSOItemAvail skips
    ''' the sales-order stock check, and blnBypassContractPricing skips contract pricing and the
    ''' final add-row step. decQtyFromInvPicker is read only when bitMultipleSelectFromInvPicker is
    ''' True. bitIsLoadindReq suppresses row adding, bin loading and the availability check after an
    ''' item load.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal blnCancelAssign As Boolean = False, Optional ByVal blnSerialLot As Boolean = False, Optional ByVal blnLineDiscOveride As Boolean = False, Optional ByVal blnIgnoreManualTax As Boolean = False, Optional ByVal blnBypassDimensionInvoke As Boolean = False, Optional ByVal blnBypassMarginAuth As Boolean = False, Optional ByVal blnBypassContractPricing As Boolean = False, Optional ByVal blnIgnoreSOItemAvail As Boolean = False, Optional ByVal decQtyFromInvPicker As Decimal = 1, Optional ByVal bitMultipleSelectFromInvPicker As Boolean = False, Optional ByVal bitIsLoadindReq As Boolean = False, Optional ByVal bitIsAddDelCostLine As Boolean = False) As Boolean
        Dim blnBuyoutItem As Boolean = False
        Dim decWeightCalc As Decimal = 0
        ' Cleared on every entry so a later lookup opens unfiltered. The part-number branch
        ' refills it with the unmatched text just before it opens the lookup.
        strAutoSearch = ""
        ' When the form's Tag holds "Closing", the handler leaves at once and no grid value is
        ' touched.
        If Me.Tag = "Closing" Then Exit Function
        ' Filled from the standard cost query below. It becomes the unit cost only for buyout
        ' items (type 11); other items take their cost from GPCalc or the bill of materials.
        Dim decMaterialPrice As Decimal = 0
        Dim strPartNumber As String
        ' Form state that disables the whole handler. While it is True, no edit triggers any
        ' recalculation, approval or lookup.
        If blnDontCalcTotals = True Then Exit Function
        Try
            If Col = COL_PARTNO Then

                ' Marks the detail lines as changed. Every branch here that alters amounts sets
                ' this same flag.
                blnDTLinesChanged = True
                ' The typed text is read before the row is wiped. It may be a part number or a
                ' barcode, since the item query matches either, and it is replaced by the stored
                ' part number once found.
                strPartNumber = flxSales.Item(Row, 1)
                ' Clearing the whole row drops every value of the item the row held before, so no
                ' old price, tax line or flag carries over to the new item. The id column is
                ' written back straight away because the clear removed it.
                flxSales.Rows(Row).Clear(ClearFlags.Content)
                intRowId = Row
                flxSales.Item(Row, intId) = intRowId
                ' An emptied part cell leaves the row blank. The grid still gets its trailing new
                ' row before the handler exits.
                If Len(strPartNumber) = 0 Then
                    ValidateGridAddNewIfNeeded(False, False, False, False)
                    Exit Function
                End If
                Try
                    ' The connection cn is shared by the whole form. This branch opens it on
                    ' demand, and the Finally block further down closes it again on every exit
                    ' path.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' ONLY SHOW STANDARD COST
                    Dim cmdStandardCost As New SqlClient.SqlCommand("SELECT ISNULL(decStandardCost,0) FROM tblInv (NOLOCK) WHERE strPartNumber = @SQPartNumber", cn)
                    cmdStandardCost.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                    ' Standard cost is matched by exact part number only, so an entry made by
                    ' barcode finds no row here. ExecuteScalar then gives Nothing, which converts
                    ' to zero.
                    decMaterialPrice = cmdStandardCost.ExecuteScalar

                    ' The main item query returns one wide row whose columns are read by position
                    ' below, so the SELECT order must not change. The positions are: 0
                    ' description, 2 item type, 3 allow price change, 4 selling price, 5 part
                    ' number, 6 to 11 the user fields, 12 decSumAvail, 13 zero-price flag, 14 to
                    ' 16 sell unit, sell stock unit and sell-from-stock factor, 17 serial flag, 18
                    ' GPCalc, 19 default quantity, 20 to 26 voucher, dimension, description and
                    ' weight data, 27 upsell count, 28 dimension flag, 29 and 30 auto-build flags,
                    ' 31 to 35 component costs, and 36 the serial type method.
                    Dim cmd As New SqlClient.SqlCommand
                    ' The SQL text is assembled with string concatenation, but every value from
                    ' the form is passed as a parameter rather than joined into the text.
                    Dim strSQL As String = ""
                    ' For auto-build items the query sums component costs over tblInvBOM. Column
                    ' 31 sums the last purchase unit prices, 32 the standard costs, 33 the moving
                    ' averages at the default location, 34 the averages at each BOM line's own
                    ' location, and 35 the whole-item averages. Each is 0 when bitAutoBuild is
                    ' off.
                    cmd.Connection = cn
                    ' GPCalc is the unit cost later stored in COL_UNIT_COST for items that are not
                    ' auto-build. Type 4 items always take standard cost. Otherwise @SQGPCalcLPP 0
                    ' takes the last purchase unit price, 1 the standard cost, 2 the larger of
                    ' last purchase price and moving average, and 3 the moving average, falling
                    ' back to the last purchase price when the average is zero. The average is
                    ' value over on hand at @SQLocName when @SQGPCalcInvLevel is 0, across all
                    ' stock when it is 1, and 0 when nothing is on hand. Example: last price 10
                    ' and a value of 300 over 25 on hand give 12 in modes 2 and 3.
                    strSQL = "SELECT tblInv.strDesc, tblInv.strStockUnit, tblInv.intType, tblInv.bitAllowPriceChg, " & _
                    "tblInvPrice.decSelling, tblInv.strPartNumber,tblInv.strField1,tblInv.strField2,tblInv.strField3,tblInv.strField4,tblInv.strField5,tblInv.strField6,tblInv.decSumAvail,ISNULL(tblPricelists.bitShowZeroSellingPrice, 0) AS bitShowZeroSellingPrice, tblInv.strSellUnit, tblInv.strSellStockUnit, tblInv.decSellFromStock, tblInv.bitInvSerialType, " _
                    & "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE CASE @SQGPCalcLPP " _
                    & "WHEN 0 THEN tblInv.decLastPPUnit " _
                    & "WHEN 1 THEN tblInv.decStandardCost " _
                    & "WHEN 2 THEN " _
                        & "CASE @SQGPCalcInvLevel " _
                        & "WHEN 0 THEN " _
                        & "CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) THEN tblInv.decLastPPUnit " _
                        & "ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " _
                        & "ELSE " _
                            & "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 THEN tblInv.decLastPPUnit " _
                            & "ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " _
                            & "END " _
                        & "END " _
                    & "END " _
                    & "WHEN 1 THEN " _
                    & "CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit " _
                    & "ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " _
                    & "ELSE CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit " _
                        & "ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " _
                    & "END " _
                    & "END " _
                    & "END " _
                    & "ELSE tblInv.decLastPPUnit END " _
                    & "WHEN 3 THEN " _
                        & "CASE @SQGPCalcInvLevel " _
                            & "WHEN 0 THEN " _
                                & "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 THEN tblInv.decLastPPUnit " _
                                & "ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " _
                                & "END " _
                            & "WHEN 1 THEN " _
                                & "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit " _
                                & "ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " _
                            & "END " _
                            & "ELSE tblInv.decLastPPUnit " _
                        & "END " _
                    & "ELSE tblInv.decLastPPUnit " _
                & "END " _
            & "END AS GPCalc, tblInv.decDefSaleQty, " _
            & "tblInv.bitVoucherEnabled, ISNULL(tblInv.strVoucherCode, '') AS strVoucherCode, " _
            & "tblInv.strDimProCode, tblInv.strExtendedDesc, " _
            & "tblInv.strUnitOfMeasure, tblInv.decMass, " _
            & "tblInv.decVolumetricWeight, " _
            & "ISNULL((SELECT COUNT(tblInvUpsell.strPartItemNumber) FROM tblInvUpsell (NOLOCK) WHERE tblInvUpsell.strPartNumber = tblInv.strPartNumber),0), " _
            & "ISNULL(tblInvSerialTypes.bitDimensionExist,0), " _
            & "tblInv.bitAutoBuild, tblInv.bitAutoBuildSameLoc, " _
            & "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decLastPPUnit ) FROM tblInvBOM (NOLOCK) BOM " _
            & "INNER JOIN tblInv (NOLOCK) INV " _
            & "ON BOM.strPartItemNumber = INV.strPartNumber " _
            & "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, " _
            & "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decStandardCost) FROM tblInvBOM (NOLOCK) BOM " _
            & "INNER JOIN tblInv (NOLOCK) INV " _
            & "ON BOM.strPartItemNumber = INV.strPartNumber " _
            & "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, " _
            & "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM (NOLOCK) BOM " _
            & "INNER JOIN tblInv (NOLOCK) INV " _
            & "ON BOM.strPartItemNumber = INV.strPartNumber " _
            & "INNER JOIN tblInvExt (NOLOCK) EXT " _
            & "ON INV.strPartNumber = EXT.strPartNumber " _
            & "WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, " _
            & "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM (NOLOCK) BOM " _
            & "INNER JOIN tblInv (NOLOCK) INV " _
            & "ON BOM.strPartItemNumber = INV.strPartNumber " _
            & "INNER JOIN tblInvExt EXT " _
            & "ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName " _
            & "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " _
            & "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) FROM tblInvBOM (NOLOCK) BOM " _
            & "INNER JOIN tblInv INV " _
            & "ON BOM.strPartItemNumber = INV.strPartNumber " _
            & "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain, " _
            & "ISNULL(tblInvSerialTypes.bitMethod,0) AS bitMethod FROM tblInv (NOLOCK) " & _
            "LEFT OUTER JOIN tblInvPrice (NOLOCK) ON tblInv.strPartNumber = " & _
            "tblInvPrice.strPartNumber LEFT OUTER JOIN tblPricelists (NOLOCK) ON tblInvPrice.strPricelist = tblPricelists.strPricelist " _
            & "LEFT JOIN tblInvSerialTypes (NOLOCK) ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE " & _
            "(tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) AND " & _
            "(tblInvPrice.strPricelist = @SQPricelist OR " & _
            "tblInvPrice.strPricelist IS NULL) AND (tblInv.bitInactive = 0) "
                    ' Outside BP tools mode, only items the user may see are returned. An item
                    ' qualifies when its category has no tblInvCatSec rows, or when the category
                    ' has rows and one of them names the current user. Type 5 items qualify
                    ' whatever their category.
                    If MainForm.blnBPToolsMode = False Then
                        strSQL &= " AND (tblInv.strCategory IN (SELECT tblInvCat.strCategory FROM tblInvCat (NOLOCK) " & _
                        "LEFT JOIN tblInvCatSec ON tblInvCat.strCategory = tblInvCatSec.strCategory WHERE " & _
                        "ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec (NOLOCK) " & _
                        "WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory) FROM tblInvCatSec (NOLOCK) WHERE " & _
                        "tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0 AND tblInvCatSec.strUserName = @SQUserName)) OR tblInv.intType = 5)"
                        ' The user name parameter is added only when the filter that uses it is
                        ' appended, which keeps the parameter list in step with the SQL text.
                        cmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

                    End If
                    cmd.CommandText = strSQL
                    ' The same typed text feeds both the part number and the barcode parameters,
                    ' so an entry matching strBarCode or strBarCode2 finds the item too.
                    cmd.Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQBarCode", strPartNumber).SqlDbType = SqlDbType.NVarChar
                    ' Only price rows for the customer's pricelist, or items with no price row at
                    ' all, pass the filter. An item that has price rows only for other pricelists
                    ' returns no row and is handled as not found; an item with no price rows comes
                    ' back with a NULL selling price.
                    cmd.Parameters.AddWithValue("@SQPricelist", strCustomerPricelist).SqlDbType = SqlDbType.NVarChar
                    ' GPCalcInvLevel, GPCalcLPP and the default inventory location are form
                    ' settings read by the GPCalc expression. The location also drives the
                    ' per-location averages for auto-build items.
                    cmd.Parameters.AddWithValue("@SQGPCalcInvLevel", Me.GPCalcInvLevel).SqlDbType = SqlDbType.Int
                    cmd.Parameters.AddWithValue("@SQGPCalcLPP", Me.GPCalcLPP).SqlDbType = SqlDbType.Int
                    cmd.Parameters.AddWithValue("@SQLocName", strDefaultInvLocation).SqlDbType = SqlDbType.NVarChar
                    Dim newActiveDoc As Nullable(Of Decimal)
                    Try
                        ' Fetches a date-based price for the document date and pricelist. Any
                        ' failure leaves it Nothing, which later sets the price to zero rather
                        ' than aborting the lookup.
                        newActiveDoc = GetPricebyDocDate(strPartNumber, Convert.ToString(dtpDocDate.Value), strCustomerPricelist)
                    Catch ex As Exception
                        newActiveDoc = Nothing
                    End Try
                    ' Only the first row is read. If several rows match, whichever the server
                    ' returns first is used.
                    Using dr As SqlDataReader = cmd.ExecuteReader
                        If dr.HasRows Then
                            blnNewLine = True
                            dr.Read()
                            ' The cell and the local variable switch from the typed text to the
                            ' stored part number. Every later query therefore uses the real key
                            ' even when a barcode was entered.
                            flxSales.Item(Row, COL_PARTNO) = CStr(dr(5))
                            strPartNumber = CStr(dr(5))
                            flxSales.Item(Row, COL_DESC) = CStr(dr(0))
                            ' A multi-select from the inventory picker supplies its own quantity;
                            ' otherwise the item's default sale quantity (reader column 19) is
                            ' used. Credit notes and credit requests store both as negatives, so a
                            ' default of 2 becomes -2. The sales-order backup quantity starts
                            ' equal to the quantity so that later edits can be detected.
                            If bitMultipleSelectFromInvPicker Then
                                If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then ' Credit Note
                                    flxSales.Item(Row, COL_QTY) = decQtyFromInvPicker * -1
                                    flxSales.Item(Row, COL_QTY_BACKUP_SO) = decQtyFromInvPicker * -1
                                Else
                                    flxSales.Item(Row, COL_QTY) = decQtyFromInvPicker
                                    flxSales.Item(Row, COL_QTY_BACKUP_SO) = decQtyFromInvPicker
                                End If

                            Else
                                If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then ' Credit Note
                                    flxSales.Item(Row, COL_QTY) = CDec(dr(19)) * -1
                                    flxSales.Item(Row, COL_QTY_BACKUP_SO) = CDec(dr(19)) * -1
                                Else
                                    flxSales.Item(Row, COL_QTY) = CDec(dr(19))
                                    flxSales.Item(Row, COL_QTY_BACKUP_SO) = CDec(dr(19))
                                End If
                            End If
                            ' Type 5 items always show the unit "Each", and all other types take
                            ' the sell unit from column 14. The backup unit keeps the sell stock
                            ' unit.
                            If CInt(dr(2)) = 5 Then
                                flxSales.Item(Row, COL_UNIT) = "Each"
                            Else
                                flxSales.Item(Row, COL_UNIT) = CStr(dr(14))
                            End If
                            flxSales.Item(Row, COL_UNIT_BACKUP) = CStr(dr(15))
                            ' Only type 1 items carry a real unit multiplier, the sell-from-stock
                            ' factor. Every other type uses 1, so its selling and stock quantities
                            ' match.
                            If CInt(dr(2)) <> 1 Then
                                flxSales.Item(Row, COL_UNIT_MULTIPLIER) = 1D
                                ' Selecting a buyout item is recorded in form state. The count and
                                ' flags feed the buyout cost button, which is highlighted only
                                ' when no buyouts were selected before. blnBuyoutItem makes the
                                ' end of the handler open buyout cost editing.
                                If CInt(dr(2)) = 11 Then '11 = Buyout Item
                                    blnBuyoutItemSelected = True
                                    intBuyoutItemsSelected += 1
                                    blnBuyoutItem = True
                                    If blnBuyoutsPreviouslySelected = False Then
                                        btnEditBuyoutCost.BackColor = Color.DodgerBlue
                                    End If
                                    EnableDisableBOCostBtn()
                                End If
                            Else
                                flxSales.Item(Row, COL_UNIT_MULTIPLIER) = CDec(dr(16))
                            End If


                            ' Any successful item lookup turns a zero exchange rate on the header
                            ' into 1.
                            If nudExchange.Value = 0 Then 'Check Own Exchange
                                nudExchange.Value = 1
                            End If

                            ' The pricelist price is used unless it is NULL. It is also set to
                            ' zero when the pricelist's zero-price flag is set and column 12
                            ' (decSumAvail) is zero or less.
                            If Not dr.IsDBNull(4) Then
                                If (CBool(dr(13)) = True) And (CDec(dr(12)) <= 0) Then ' bitShowZeroSellingPrice = 1 and selling price <= 0
                                    flxSales.Item(Row, COL_SEL_PRICE) = 0D
                                    flxSales.Item(Row, COL_SEL_PRICE_BACKUP) = 0D
                                Else
                                    flxSales.Item(Row, COL_SEL_PRICE) = CDec(dr(4)) 'Selling Price
                                    flxSales.Item(Row, COL_SEL_PRICE_BACKUP) = CDec(dr(4)) ''Selling Price Backup, for viewing after margin edit
                                End If
                            Else
                                flxSales.Item(Row, COL_SEL_PRICE) = 0D
                                flxSales.Item(Row, COL_SEL_PRICE_BACKUP) = 0D
                            End If
                            ' Whatever was chosen above, this block sets the final price: the
                            ' date-based price when one was found, otherwise 0. Both the price and
                            ' its backup are written; the backup is what the approval checks
                            ' compare against when the price is edited later.
                            If Not newActiveDoc Is Nothing Then
                                flxSales.Item(Row, COL_SEL_PRICE) = newActiveDoc
                                flxSales.Item(Row, COL_SEL_PRICE_BACKUP) = newActiveDoc
                            Else
                                flxSales.Item(Row, COL_SEL_PRICE) = 0D
                                flxSales.Item(Row, COL_SEL_PRICE_BACKUP) = 0D
                            End If

                            ' Item type drives most later choices. Types 1 and 11 price on the
                            ' selling quantity, type 4 copies quantities directly, type 5 skips
                            ' bin loading, and any other type is forced to one unit.
                            flxSales.Item(Row, COL_TYPE) = CInt(dr(2))
                            flxSales.Item(Row, COL_ALLOW_PRICE_CHG) = CBool(dr(3))
                            ' The line total starts as one unit's price, negative on credits. It
                            ' is replaced further down once quantity, discount and rounding are
                            ' applied.
                            If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then
                                flxSales.Item(Row, COL_TOT_EXCL) = CDec(flxSales.Item(Row, COL_SEL_PRICE)) * -1
                            Else
                                flxSales.Item(Row, COL_TOT_EXCL) = CDec(flxSales.Item(Row, COL_SEL_PRICE))
                            End If
                            ' The six user-defined fields copy strField1 to strField6 in order.
                            flxSales.Item(Row, COL_USER_DEFINED_1) = CStr(dr(6))
                            flxSales.Item(Row, COL_USER_DEFINED_2) = CStr(dr(7))
                            flxSales.Item(Row, COL_USER_DEFINED_3) = CStr(dr(8))
                            flxSales.Item(Row, COL_USER_DEFINED_4) = CStr(dr(9))
                            flxSales.Item(Row, COL_USER_DEFINED_5) = CStr(dr(10))
                            flxSales.Item(Row, COL_USER_DEFINED_6) = CStr(dr(11))
                            ' Columns 24 to 35 are set to empty strings. The row clear above left
                            ' them as Nothing, so this gives later string reads a value.
                            flxSales.Item(Row, 24) = ""
                            flxSales.Item(Row, 25) = ""
                            flxSales.Item(Row, 26) = ""
                            flxSales.Item(Row, 27) = ""
                            flxSales.Item(Row, 28) = ""
                            flxSales.Item(Row, 29) = ""
                            flxSales.Item(Row, 30) = ""
                            flxSales.Item(Row, 31) = ""
                            flxSales.Item(Row, 32) = ""
                            flxSales.Item(Row, 33) = ""
                            flxSales.Item(Row, 34) = ""
                            flxSales.Item(Row, 35) = ""
                            ' Discount starts at zero here and may be replaced by the discount
                            ' matrix below. The backup mirrors it so that the approval check sees
                            ' no change yet.
                            flxSales.Item(Row, COL_DISC_PERC) = 0D
                            flxSales.Item(Row, COL_DISC_AMT) = 0D
                            ' Resetting the link flag matters below: a new serial row Guid is
                            ' issued only when this flag is False.
                            flxSales.Item(Row, COL_LINK_FROM) = False
                            flxSales.Item(Row, COL_DISC_PERC_BACKUP) = 0D

                            ' VB's And binds tighter than Or. The serial branch is therefore
                            ' entered when the item has a serial type (column 17) and the document
                            ' is an invoice, or a credit note whose serial type method flag
                            ' (column 36) is set. Any sales order whose item has the dimension
                            ' flag (column 28) also enters it; there the checkbox still takes
                            ' column 17 and can be False. Entering the branch marks the serial
                            ' backup "Unassigned".
                            If (CBool(dr(17))) _
                            And (TransactionType = SalesType.Invoice Or (TransactionType = SalesType.CreditNote And CBool(dr(36)))) _
                            Or (TransactionType = SalesType.SalesOrder And CBool(dr(28))) Then ' bitInvSerialType =true
                                flxSales.Item(Row, COL_SERIAL_NUMBER_BACKUP) = "Unassigned"
                                flxSales.Item(Row, COL_SERIAL_NUMBER) = CBool(dr(17))  'enabled checkbox
                            Else
                                flxSales.Item(Row, COL_SERIAL_NUMBER) = False    'enabled checkbox 
                            End If

                            ' The margin starts at zero and is computed by GetLineMarginPercentage
                            ' once the row is complete. COL_COMP_MAT_COST_PRICE records whether
                            ' the item is auto-build.
                            flxSales.Item(Row, COL_LINE_MARGIN_PERC) = 0D
                            flxSales.Item(Row, COL_COMP_MAT_COST_PRICE) = CBool(dr(29)) ' Dummy field for Component Material Cost Price

                            ' Buyout items cost at the standard cost fetched first. Every other
                            ' item costs at GPCalc or at its bill of materials.
                            If CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then ' Buyout Item
                                flxSales.Item(Row, COL_UNIT_COST) = decMaterialPrice
                            Else
                                Dim decGPCalcValue As Decimal = 0

                                ' Items that are not auto-build use GPCalc from the query.
                                ' Auto-build items instead cost their bill of materials from
                                ' columns 31 to 35, following the same GPCalcLPP and
                                ' GPCalcInvLevel settings.
                                If CBool(dr(29)) = False Then ' If bitAutoBuild is unchecked
                                    decGPCalcValue = CDec(dr(18)) ' GPCalc
                                Else
                                    If CInt(flxSales.Item(Row, COL_TYPE)) = 4 Then ' Non Inventory
                                        decGPCalcValue = CDec(dr(32)) 'decStandardCost
                                    Else
                                        ' In moving-average mode the larger of the summed
                                        ' component last purchase price (31) and the chosen summed
                                        ' average wins. Equal values keep the average unless it is
                                        ' zero. Example: components last bought at 40 in total and
                                        ' averaging 45 at the default location give 45; an average
                                        ' of 0 gives 40.
                                        Select Case GPCalcLPP
                                            Case Settings.mEntEnums.PL_GPCalcLPP.LastPurchasePrice
                                                decGPCalcValue = CDec(dr(31))
                                            Case Settings.mEntEnums.PL_GPCalcLPP.Standard
                                                decGPCalcValue = CDec(dr(32))
                                            Case Settings.mEntEnums.PL_GPCalcLPP.MovingAverage
                                                Select Case GPCalcInvLevel
                                                    Case Settings.mEntEnums.PL_GPCalcInvLevel.Location
                                                        ' Without the same-location flag, the component
                                                        ' averages at the form's default location (33) are
                                                        ' used. With it, each component's average at its BOM
                                                        ' line's location (34) is used.
                                                        If CBool(dr(30)) = False Then 'bitAutoBuildSameLoc = false
                                                            If CDec(dr(31)) > CDec(dr(33)) Then
                                                                decGPCalcValue = CDec(dr(31))
                                                            ElseIf CDec(dr(31)) < CDec(dr(33)) Then
                                                                decGPCalcValue = CDec(dr(33))
                                                            ElseIf CDec(dr(33)) = 0 Then
                                                                decGPCalcValue = CDec(dr(31))
                                                            Else
                                                                decGPCalcValue = CDec(dr(33))
                                                            End If
                                                        Else
                                                            If CDec(dr(31)) > CDec(dr(34)) Then
                                                                decGPCalcValue = CDec(dr(31))
                                                            ElseIf CDec(dr(31)) < CDec(dr(34)) Then
                                                                decGPCalcValue = CDec(dr(34))
                                                            ElseIf CDec(dr(34)) = 0 Then
                                                                decGPCalcValue = CDec(dr(31))
                                                            Else
                                                                decGPCalcValue = CDec(dr(34))
                                                            End If
                                                        End If

                                                    Case Settings.mEntEnums.PL_GPCalcInvLevel.Main
                                                        If CDec(dr(31)) > CDec(dr(35)) Then
                                                            decGPCalcValue = CDec(dr(31))
                                                        ElseIf CDec(dr(31)) < CDec(dr(35)) Then
                                                            decGPCalcValue = CDec(dr(35))
                                                        ElseIf CDec(dr(35)) = 0 Then
                                                            decGPCalcValue = CDec(dr(31))
                                                        Else
                                                            decGPCalcValue = CDec(dr(35))
                                                        End If

                                                    Case Else
                                                        decGPCalcValue = CDec(dr(31))
                                                End Select
                                            ' In this mode the summed average is used as it is,
                                            ' and the last purchase sum is used only when that
                                            ' average is zero. Example: an average of 0 and a last
                                            ' purchase sum of 40 give 40.
                                            Case Settings.mEntEnums.PL_GPCalcLPP.AutoBuild
                                                Select Case GPCalcInvLevel
                                                    Case Settings.mEntEnums.PL_GPCalcInvLevel.Location
                                                        If CBool(dr(30)) = False Then 'bitAutoBuildSameLoc = false
                                                            If CDec(dr(33)) = 0 Then
                                                                decGPCalcValue = CDec(dr(31))
                                                            Else
                                                                decGPCalcValue = CDec(dr(33))
                                                            End If
                                                        Else
                                                            If CDec(dr(34)) = 0 Then
                                                                decGPCalcValue = CDec(dr(31))
                                                            Else
                                                                decGPCalcValue = CDec(dr(34))
                                                            End If
                                                        End If

                                                    Case Settings.mEntEnums.PL_GPCalcInvLevel.Main
                                                        If CDec(dr(35)) = 0 Then
                                                            decGPCalcValue = CDec(dr(31))
                                                        Else
                                                            decGPCalcValue = CDec(dr(35))
                                                        End If
                                                    Case Else
                                                        decGPCalcValue = CDec(dr(31))
                                                End Select
                                            Case Else
                                                ' Any other GPCalcLPP setting falls back to the
                                                ' component last purchase sum.
                                                decGPCalcValue = CDec(dr(31))
                                        End Select
                                    End If
                                End If

                                flxSales.Item(Row, COL_UNIT_COST) = decGPCalcValue
                            End If
                            ' With line-level sales people and no header selection, the new line
                            ' copies the sales person of the row above; the check skips this for
                            ' the first data row. Otherwise the header's selection is written to
                            ' both the cell and its backup. The backup is what a cancelled sales
                            ' person approval restores.
                            If blnSPLineLevel Then
                                If cboSalesPerson.SelectedIndex = -1 Then
                                    If ((flxSales.Rows.Count - 1) > 1) And (Row - 1 > 0) Then
                                        flxSales.Item(Row, COL_SALES_PERSON) = CStr(flxSales.Item(Row - 1, COL_SALES_PERSON))
                                        flxSales.Item(Row, COL_SALES_PERSON_BACKUP) = CStr(flxSales.Item(Row - 1, COL_SALES_PERSON))
                                    End If
                                Else
                                    flxSales.Item(Row, COL_SALES_PERSON) = cboSalesPerson.SelectedItem
                                    flxSales.Item(Row, COL_SALES_PERSON_BACKUP) = cboSalesPerson.SelectedItem
                                End If
                            End If
                            ' Numbered columns store item extras: 53 voucher enabled, 54 voucher
                            ' code, 55 dimension profile code (read back for the auto-invoke
                            ' query) and 62 extended description. Columns 60 and 61 start at zero.
                            flxSales.Item(Row, 53) = CBool(dr(20))
                            flxSales.Item(Row, 54) = CStr(dr(21))
                            flxSales.Item(Row, 55) = CStr(dr(22))
                            flxSales.Item(Row, 60) = 0D
                            flxSales.Item(Row, 61) = 0D
                            flxSales.Item(Row, 62) = CStr(dr(23))
                            ' The flag/text pairs 64/66, 65/67 and 87/88 are reset. The quantity
                            ' branch reads them in that order to pick the text passed to
                            ' GetLineMarginPercentage. Columns 91 to 94 are also reset.
                            flxSales.Item(Row, 64) = False
                            flxSales.Item(Row, 65) = False
                            flxSales.Item(Row, 87) = False
                            flxSales.Item(Row, 88) = ""
                            flxSales.Item(Row, 66) = ""
                            flxSales.Item(Row, 67) = ""
                            flxSales.Item(Row, 91) = False
                            flxSales.Item(Row, 92) = ""
                            flxSales.Item(Row, 93) = 0
                            flxSales.Item(Row, 94) = 0

                            ' Line weight and volume are the per-unit values times the
                            ' sell-from-stock factor. Example: mass 2.5 and factor 12 give 30.
                            flxSales.Item(Row, COL_WEIGHT_CL) = CDec(dr(25) * dr(16))
                            flxSales.Item(Row, COL_VOLUMETRIC_CL) = CDec(dr(26) * dr(16))
                            flxSales.Item(Row, COL_UOM) = CStr(dr(24))
                            ' Column 74 becomes True when the item has any upsell rows, and it is
                            ' what triggers FetchUpsellItems. Column 78 holds the dimension flag
                            ' and later triggers RefreshSerialNumbers.
                            flxSales.Item(Row, 74) = CBool(dr(27))
                            flxSales.Item(Row, 78) = CBool(dr(28))
                            ' Because COL_LINK_FROM was just set to False, this always gives the
                            ' row a fresh Guid.
                            If CBool(flxSales.Item(Row, COL_LINK_FROM)) = False Then
                                flxSales.Item(Row, COL_SERIAL_ROW_TO_ID) = Guid.NewGuid
                            End If
                            ' In processing-document mode, each loaded item adds its per-unit mass
                            ' and volumetric weight, times the absolute sell-from-stock factor, to
                            ' the header totals. Outside that mode the header totals are set to
                            ' zero instead of accumulating. Example: mass 2 and factor -3 add 6.
                            If blnActivateProcessingDoc Then
                                decWeightCalc = CDec(dr(16))
                                If decWeightCalc < 0 Then
                                    decWeightCalc = decWeightCalc * -1
                                End If
                                nudWeightCL.Value = nudWeightCL.Value + (dr(25) * decWeightCalc)
                                nudVolumetricCL.Value = nudVolumetricCL.Value + (dr(26) * decWeightCalc)
                            Else
                                nudWeightCL.Value = 0
                                nudVolumetricCL.Value = 0
                            End If
                            ' The reader is closed before other commands run on cn. A connection
                            ' without multiple active result sets allows only one open reader at a
                            ' time.
                            dr.Close()

                            ' The default storage bin for the part comes from FetchInvLocation.
                            ' The stock checks and bin loading below read this cell.
                            flxSales.Item(Row, COL_STORAGE_BIN) = FetchInvLocation(strPartNumber, False, "", False)
                            'Credit Notes and Sales Orders Document types where there is no amend status
                            'Credit notes may have an amend status but they should default to the invoice line bins
                            'because the items leave the customer on the same invoice line.
                            'Sales Orders only have an amend status for sourcing items similarly to JIT, first line bin, assigned stock first.
                            'So once we are generating sales orders for stock that is already on order. We do not want first line bin, assigned stock first
                            'in this scenerio should default to the Invoice Line Bin.
                            'CR = Credit request should be the same as credit notes
                            If TransactionType = SalesType.CreditNote Or (TransactionType = SalesType.Invoice And txtDocNumber.Text.StartsWith("CN")) _
                            Or TransactionType = SalesType.CreditRequest Or (TransactionType = SalesType.SalesOrder And txtDocNumber.Text.StartsWith("CR")) Then
                                ' Credit documents keep the negative quantity. These are credit
                                ' notes, credit requests, and invoices or sales orders whose
                                ' number starts with CN or CR. Type 1 converts to stock units
                                ' rounded to four places (for example -2 × 12 = -24), and type 4
                                ' copies the quantity. Every other type, including 11, is forced
                                ' to -1 Each.
                                If CInt(flxSales.Item(Row, COL_TYPE)) = 1 Then
                                    flxSales.Item(Row, COL_DOC_QTY) = Math.Round(CDec(flxSales.Item(Row, COL_QTY)) * CDec(flxSales.Item(Row, COL_UNIT_MULTIPLIER)), 4)
                                ElseIf CInt(flxSales.Item(Row, COL_TYPE)) = 4 Then
                                    flxSales.Item(Row, COL_DOC_QTY) = flxSales.Item(Row, COL_QTY)
                                Else
                                    flxSales.Item(Row, COL_QTY) = -1D
                                    flxSales.Item(Row, COL_DOC_QTY) = -1D
                                    flxSales.Item(Row, COL_UNIT) = "Each"
                                    flxSales.Item(Row, COL_UNIT_BACKUP) = "Each"
                                End If

                            Else
                                ' On other documents, types 1 and 11 convert through the
                                ' multiplier, type 4 copies the quantity, and every other type
                                ' becomes 1 Each.
                                If CInt(flxSales.Item(Row, COL_TYPE)) = 1 _
                                Or CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then
                                    flxSales.Item(Row, COL_DOC_QTY) = Math.Round(CDec(flxSales.Item(Row, COL_QTY)) * CDec(flxSales.Item(Row, COL_UNIT_MULTIPLIER)), 4)
                                ElseIf CInt(flxSales.Item(Row, COL_TYPE)) = 4 Then
                                    flxSales.Item(Row, COL_DOC_QTY) = flxSales.Item(Row, COL_QTY)
                                Else
                                    flxSales.Item(Row, COL_QTY) = 1D
                                    flxSales.Item(Row, COL_DOC_QTY) = 1D
                                    flxSales.Item(Row, COL_UNIT) = "Each"
                                    flxSales.Item(Row, COL_UNIT_BACKUP) = "Each"
                                End If
                            End If
                            ' blnGridEntered tells the Finally block to move the cursor now that
                            ' the lookup has succeeded. blnNewLine is True only while the row is
                            ' being filled; the price branch skips its approval while it is set.
                            blnGridEntered = True
                            blnNewLine = False
                        Else
                            ' No matching item: the row is wiped and the part cell is selected
                            ' again, with a beep.
                            dr.Close()
                            Beep()
                            flxSales.Rows(Row).Clear(ClearFlags.Content)
                            flxSales.Select(Row, COL_PARTNO, True)
                            ' Unless a discount line is being entered, the item lookup opens
                            ' pre-filtered with the text the user typed. The Exit Function still
                            ' runs the Finally block, which closes the connection.
                            If blnDiscountLine = False Then
                                Dim e As RowColEventArgs = New RowColEventArgs(Row, Col)

                                strAutoSearch = strPartNumber
                                flxSales_CellButtonClick(Nothing, e)

                            End If

                            Exit Function
                        End If
                        dr.Close()

                    End Using

                    ' The quantity is rounded to intDecPlaces once SetDecimal has run for the row.
                    ' UserData, which other branches read as the row's serial number collection,
                    ' is cleared so that no serials of a previous item remain.
                    SetDecimal(Row)
                    flxSales.Item(Row, COL_QTY) = Math.Round(flxSales.Item(Row, COL_QTY), intDecPlaces)
                    flxSales.Rows(Row).UserData = Nothing

                    ' COUNT always returns a row, so the parse succeeds. The image count is stored
                    ' on the row, and the images button follows whether this item has pictures.
                    Dim cmdImages As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg (NOLOCK) WHERE strPartNumber = @SQPart", cn)
                    cmdImages.Parameters.AddWithValue("@SQPart", strPartNumber)
                    Dim intImageCount As Object = cmdImages.ExecuteScalar
                    Dim intCount As Integer = 0

                    If Integer.TryParse(intImageCount.ToString, intCount) = True Then
                        flxSales.Item(Row, COL_IMAGE_COUNT) = intCount
                        If intCount > 0 Then
                            btnViewImages.Enabled = True
                        Else
                            btnViewImages.Enabled = False
                        End If
                    End If

                    ' The default line discount comes from the matrix entry for the customer's
                    ' category and the item's category. The customer is matched by the text of
                    ' txtCustNumber against strCustName. With no match the discount stays zero,
                    ' and when several rows match only the first is used.
                    Dim cmdDisc As New SqlCommand("SELECT decDiscount FROM tblDiscountMatrix " & _
                    "(NOLOCK) INNER JOIN tblCustomers (NOLOCK) ON tblDiscountMatrix.strCustCategory = " & _
                    "tblCustomers.strCustCategory INNER JOIN tblInv (NOLOCK) ON tblDiscountMatrix.strInvCategory = " & _
                    "tblInv.strCategory WHERE tblCustomers.strCustName = @SQstrCustName AND " & _
                    "tblInv.strPartNumber = @SQstrPartNumber", cn)
                    cmdDisc.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                    cmdDisc.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
                    Using dr1 As SqlDataReader = cmdDisc.ExecuteReader
                        If dr1.HasRows Then
                            dr1.Read()
                            flxSales.Item(Row, COL_DISC_PERC) = CDec(dr1(0))
                            flxSales.Item(Row, COL_DISC_PERC_BACKUP) = CDec(dr1(0))
                        Else
                            flxSales.Item(Row, COL_DISC_PERC) = 0D
                            flxSales.Item(Row, COL_DISC_PERC_BACKUP) = 0D
                        End If
                        dr1.Close()
                    End Using
                    ' Types 1 and 11 price on the selling quantity; all other types price on the
                    ' stock quantity.
                    Dim decQty As Decimal
                    If CInt(flxSales.Item(Row, COL_TYPE)) = 1 Then
                        decQty = CDec(flxSales.Item(Row, COL_QTY))
                    ElseIf CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then
                        decQty = CDec(flxSales.Item(Row, COL_QTY))
                    Else
                        decQty = CDec(flxSales.Item(Row, COL_DOC_QTY))
                    End If
                    ' The line total is quantity times price rounded to cents, less the discount
                    ' rounded to cents. Example: 3 at 19.99 is 59.97, and 10% of that is 5.997,
                    ' which rounds to 6.00 and is stored as -6.00, so the total is 53.97. A
                    ' discount of 100% or more is capped at 100 and removes the whole subtotal; a
                    ' negative discount is reset to 0.
                    Dim decUnitCost As Decimal = flxSales.Item(Row, COL_SEL_PRICE)
                    Dim decDiscAmt As Decimal = 0
                    Dim decSubTot As Decimal = 0

                    decSubTot = decQty * decUnitCost
                    decSubTot = Math.Round(decSubTot, 2)

                    If CDec(flxSales.Item(Row, COL_DISC_PERC)) >= 100 Then
                        flxSales.Item(Row, COL_DISC_PERC) = 100D
                        flxSales.Item(Row, COL_DISC_PERC_BACKUP) = 100D
                        decDiscAmt = decSubTot * -1
                    ElseIf CDec(flxSales.Item(Row, COL_DISC_PERC)) < 0 Then
                        flxSales.Item(Row, COL_DISC_PERC) = 0D
                        flxSales.Item(Row, COL_DISC_PERC_BACKUP) = 0D
                        decDiscAmt = 0
                    Else
                        decDiscAmt = Math.Round(decSubTot * (CDec(flxSales.Item(Row, COL_DISC_PERC)) / 100), 2) * -1
                    End If

                    flxSales.Item(Row, COL_DISC_AMT) = decDiscAmt

                    decUnitCost = Math.Round((decUnitCost * decQty) + decDiscAmt, 2)
                    flxSales.Item(Row, COL_TOT_EXCL) = decUnitCost

                    ' Ordinary items get a fresh tax line object. Items that
                    ' CheckIsMTVorOverrideTaxItem flags go through MinimumTaxValueHelper instead.
                    If CheckIsMTVorOverrideTaxItem(strPartNumber) = False Then
                        If oTaxCodes.TaxNotSetup = False Then
                            ' Item-level tax exemptions are the strTaxName rows for this part in
                            ' tblInvEx. They are passed with the customer's exemptions into the
                            ' new tax line, which starts on the form's current tax code
                            ' strTaxCode.
                            Dim oExemptions As New Palladium.Common.Tax.clTaxExemptions
                            Dim cmdTax As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx (NOLOCK) WHERE strPartNumber = @SQPart", cn)
                            cmdTax.Parameters.AddWithValue("@SQPart", strPartNumber)
                            Using dr2 As SqlDataReader = cmdTax.ExecuteReader
                                While dr2.Read()
                                    oExemptions.Add(CStr(dr2(0)))
                                End While
                                dr2.Close()
                            End Using
                            flxSales.Item(Row, COL_TAX_CODE) = strTaxCode
                            'Create Tax line object and assign it the the tax line column.
                            'In the tax line create class a copy will be made of customer exemptions 
                            'If the tax code is different in the tax line class, The customer exemptions will be cleared 
                            'and re-added to match the tax line

                            'The customer exemptions will be cached in the tax code control under a shared reference
                            'This will allow for simplistic access to these shared exemptions in the creation of the tax line
                            Dim objTaxLine As New Palladium.Common.Tax.clTaxLine(oTaxCodes, oCustomerExemptions, oExemptions)
                            objTaxLine.InputTaxCode = strTaxCode
                            flxSales.Item(Row, COL_TAX_LINE) = objTaxLine

                        Else
                            ' With tax not set up, the code is blank and no tax line object is
                            ' stored. The later steps that read COL_TAX_LINE only run when
                            ' TaxNotSetup is False.
                            flxSales.Item(Row, COL_TAX_CODE) = ""
                        End If

                        ' The tax line receives the finished line total and code. Its total tax
                        ' goes into COL_TAX_AMT only when the line reports itself valid; otherwise
                        ' the tax amount cell stays as the clear left it.
                        If oTaxCodes.TaxNotSetup = False Then
                            Try

                                'Check If Rowlines object with Discount Columns Has Tax Line. if not do nothing
                                Dim objTaxLine As Palladium.Common.Tax.clTaxLine
                                objTaxLine = CType(flxSales.Item(Row, COL_TAX_LINE), Palladium.Common.Tax.clTaxLine)
                                objTaxLine.InputLineAmount() = CType(flxSales.Item(Row, COL_TOT_EXCL), Decimal)
                                objTaxLine.InputTaxCode = flxSales.Item(Row, COL_TAX_CODE)

                                If objTaxLine.LineNotValid = False Then
                                    Dim Ob As Object = objTaxLine.ReturnTotalTax()
                                    Dim d As Decimal = CType(Ob, Decimal)
                                    flxSales.Item(Row, COL_TAX_AMT) = d
                                End If


                            Catch ex As Exception
                                Throw ex
                            End Try
                        End If
                    Else
                        'If it is a MTV tax item and it is not invoice conversion, then don't execute the price change authority.
                        'Let the item be assumed as IsMTVTaxItem=True itself
                        'Perform the price change authority and change the IsMTVTaxItem to false as the item is not treated as IsMTVTaxItem
                        'On the other hand, if its MTV tax item or override tax item and its invoice conversion, continue with normal process.
                        'Because the price change auth is already done in the conversion screen. Hence bypassed here in SR conversion to invoice screen

                        If blnRecordInProgress = False Or (blnRecordInProgress = True And bitIsAddDelCostLine = True) Then
                            ' Minimum-tax items are recalculated only outside a record run, or
                            ' during one when bitIsAddDelCostLine is set. During a document
                            ' conversion they are recalculated only when the converted quantity
                            ' differs from the remaining quantity, and never during sales-cycle
                            ' billing. The row is copied into a SalesEntity, recalculated and
                            ' copied back to the grid.
                            If Not blnIsConvertingDoc _
                            OrElse (blnIsConvertingDoc _
                            And CDec(flxSales.Item(Row, COL_DOC_QTY)) <> CDec(flxSales.Item(Row, COL_REMAINING_QTY))) Then
                                If blnSalesCycleBilling = False Then
                                    Dim entSalesHelper As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                                    '' method name is not "Calculate MTV", don't change it without knowing
                                    MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.PartNumber, entSalesHelper, strTaxCode, oTaxCodes, oCustomerExemptions, New Palladium.Common.Tax.clTaxExemptions, "", False, 0D)
                                    FromEntityToFlxGrid(entSalesHelper, flxSales.Rows(Row))
                                End If
                            End If
                        End If
                    End If

                    ' Only add a new row if the grid is in record process mode. Otherwise causes the 
                    ' grid to enter add new mode, which messes with record highlighting stuff.
                    If bitIsLoadindReq = False Then
                        ' While a document is loading, no row is added here; the comment above
                        ' gives the reason.
                        ValidateGridAddNewIfNeeded(False, False, False, False)
                    End If

                    ' Items whose dimension profile has bitAutoInvoke set open their dimensions
                    ' straight away. When the profile code has no row, ExecuteScalar returns
                    ' Nothing, which converts to False.
                    If blnBypassDimensionInvoke = False Then
                        Dim cmdAutoInvoke As New SqlCommand("SELECT bitAutoInvoke FROM tblDimensionProfiles (NOLOCK) WHERE strDimProCode = @SQstrDimProCode", cn)
                        cmdAutoInvoke.Parameters.AddWithValue("@SQstrDimProCode", flxSales.Item(Row, 55))
                        Dim blnResult As Boolean = cmdAutoInvoke.ExecuteScalar
                        If blnResult = True Then
                            LoadDimensions(Row)
                        End If
                    End If
                    ' On invoices and credit notes, bin items are loaded for every type except 5,
                    ' and available quantity is checked for the new line.
                    If bitIsLoadindReq = False Then
                        If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                            If CInt(flxSales.Item(Row, COL_TYPE)) <> 5 Then
                                getAllBinItems(CStr(flxSales.Item(Row, COL_PARTNO)), CStr(flxSales.Item(Row, COL_STORAGE_BIN)), Row, CInt(flxSales.Item(Row, COL_TYPE)), txtDocNumber.Text)
                                ' Temporary bin entries tagged with this row are dropped from
                                ' listInvBinExtRowId after getAllBinItems has run for the row.
                                listInvBinExtRowId.RemoveAll(Function(a As Global.Palladium.DAL.InvBinExt) a.intRowId = Row)
                            End If
                            ' CheckQuantityAvailable runs for every type on invoices and credit
                            ' notes, including type 5, which skipped bin loading.
                            CheckQuantityAvailable(Row)
                        End If
                    End If

                    ''Always Execute this function. We need to add the relevant serials even in the background 
                    ''for the user to view the serials.
                    If CBool(flxSales.Item(Row, 78)) And (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Or TransactionType = SalesType.SalesOrder) Then
                        ' Rows flagged in column 78 refresh their serial numbers on invoices,
                        ' credit notes and sales orders, even when no serials were chosen yet.
                        RefreshSerialNumbers(Row)
                    End If

                    ' For sales orders, unless the setting allows unavailable stock, inventory
                    ' items are checked against available stock at the line's bin location.
                    ' Available plus remaining quantity minus stock quantity must not go below
                    ' zero. Example: 3 available, 0 remaining and 5 ordered give -2, which fails.
                    If TransactionType = SalesType.SalesOrder And SOUnavailableOnHand <> Settings.mEntEnums.PL_SOUnavailable.Allow _
                    And flxSales.Item(Row, COL_TYPE) = Settings.mEnums.PL_InvItemType.Inventory_Item And blnIgnoreSOItemAvail = False Then
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        Dim decAvailQty As Decimal = 0
                        Try
                            Dim cmdAvail As New SqlCommand("SELECT decAvail FROM tblInvExt (NOLOCK) WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName", cn)
                            cmdAvail.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(Row, COL_PARTNO)))
                            cmdAvail.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(Row, COL_STORAGE_BIN)))
                            ' A query that returns no row, or fails, counts as nothing available.
                            decAvailQty = CDec(cmdAvail.ExecuteScalar)
                        Catch
                            decAvailQty = 0
                        End Try

                        If decAvailQty + CDec(flxSales.Item(Row, COL_REMAINING_QTY)) - CDec(flxSales.Item(Row, COL_DOC_QTY)) < 0 Then
                            ' RestrictQty asks the user. Answering No lowers the quantity to what
                            ' is available, or to 1 when nothing is, and re-runs the handler for
                            ' column 4 with blnIgnoreSOItemAvail set so the check is not repeated.
                            ' Prevent throws, and the Catch below wipes the row.
                            If SOUnavailableOnHand = Settings.mEntEnums.PL_SOUnavailable.RestrictQty Then
                                If MessageBox.Show("There is No Stock Available for Item (" & CStr(flxSales.Item(Row, COL_PARTNO)) & ")." & vbNewLine & "Available Stock: " & decAvailQty.ToString & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                    If btnRecord.Tag = "Record" Then
                                        btnRecord.Tag = ""
                                    End If

                                    If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then
                                        If decAvailQty <= 0 Then
                                            flxSales.Item(Row, COL_QTY) = -1D
                                        Else
                                            flxSales.Item(Row, COL_QTY) = decAvailQty * -1
                                        End If
                                    Else
                                        If decAvailQty <= 0 Then
                                            flxSales.Item(Row, COL_QTY) = 1D
                                        Else
                                            flxSales.Item(Row, COL_QTY) = decAvailQty
                                        End If
                                    End If

                                    FlxAfterEdit(4, Row, False, False, False, False, False, False, False, True)
                                End If
                            ElseIf SOUnavailableOnHand = Settings.mEntEnums.PL_SOUnavailable.Prevent Then
                                Throw New InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Sales Order." & vbNewLine & "Item (" & CStr(flxSales.Item(Row, COL_PARTNO)) & ")")
                            End If
                        End If

                    End If

                Catch ex As Exception
                    If btnRecord.Tag = "Record" Then
                        btnRecord.Tag = ""
                    End If

                    flxSales.Rows(Row).Clear(ClearFlags.Content)
                    flxSales.Select(Row, COL_PARTNO, True)
                    ErrorDialog.Show(ex, Me, False)
                    Exit Function
                Finally
                    Try
                        ' Closing is wrapped in its own Try so that a failure here cannot replace
                        ' the exception or return already in progress.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                    ' After a successful lookup, and outside sales-cycle billing, the cursor moves
                    ' according to ReferenceProcessDocsSales. None and Enter jump to the quantity
                    ' cell. Tab moves to the next row's part cell, adding a row if needed, and
                    ' loads upsells. NewLine does the same, but skips upsells for copies, credit
                    ' documents and negative invoices, and then opens the item lookup on the new
                    ' row.
                    If blnGridEntered = True And blnSalesCycleBilling = False Then
                        ' Must Leave Grid and Return to Part Code. Prevents Scrolling Problems
                        Select Case ReferenceProcessDocsSales
                            Case mEnums.PL_Processing.None
                                If Len(CStr(flxSales.Item(Row, COL_PARTNO))) > 0 Then
                                    flxSales.Select(flxSales.Row, COL_QTY, True)
                                End If
                            Case mEnums.PL_Processing.Tab
                                ' FinishEditing commits any open cell editor before the selection
                                ' moves, so the edited value is not lost.
                                flxSales.FinishEditing(True)
                                If flxSales.Row = flxSales.Rows.Count - 1 Then
                                    ValidateGridAddNewIfNeeded(False, False, False, False)
                                    flxSales.Select(flxSales.Rows.Count - 1, COL_PARTNO, True)
                                Else
                                    ' Only add a new row if the grid is on the last row and is being edited.
                                    If Row = flxSales.Rows.Count - 1 Then
                                        ValidateGridAddNewIfNeeded(False, False, False, False)
                                    End If
                                    flxSales.Select(Row + 1, COL_PARTNO, True)
                                End If
                                Dim evstrPartNumber As New RowColEventArgs(Row + 1, Col)
                                strAutoSearch = ""
                                blnUpsellItemLoad = False
                                If cn.State <> ConnectionState.Open Then cn.Open()
                                FetchUpsellItems(CStr(flxSales.Item(Row, 1)), False, Row)
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Case mEnums.PL_Processing.Enter
                                If Len(CStr(flxSales.Item(Row, COL_PARTNO))) > 0 Then
                                    flxSales.Select(flxSales.Row, COL_QTY, True)
                                End If
                            Case mEnums.PL_Processing.NewLine
                                Dim lngRow As Long = 0
                                blnGridInvExists = True
                                flxSales.FinishEditing(True)

                                ' When the edited row is the last one, a row is added first so
                                ' that there is a row to select.
                                If flxSales.Row = flxSales.Rows.Count - 1 Then
                                    ValidateGridAddNewIfNeeded(False, False, False, False)
                                    lngRow = flxSales.Rows.Count - 1
                                    flxSales.Select(lngRow, COL_PARTNO, True)
                                Else
                                    lngRow = flxSales.Row + 1
                                    flxSales.Select(lngRow, COL_PARTNO, True)
                                End If
                                Dim evParts As New RowColEventArgs(lngRow, Col)
                                strAutoSearch = ""
                                blnUpsellItemLoad = False
                                If cn.State <> ConnectionState.Open Then cn.Open()
                                ' Don't load or open upsell for credit documents or if document subtotal value is negative.
                                If Not (blnCopyNoUpsell = True Or TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Or (TransactionType = SalesType.Invoice And nudTotal.Value < 0)) Then
                                    Try
                                        If cn.State <> ConnectionState.Open Then cn.Open()
                                        ' Upsells are offered once per line. Column 74 says the
                                        ' item has upsell items, and COL_HAS_UPSELL_ITEMS is set
                                        ' after a fetch that left blnUpsellItemLoad False.
                                        If CBool(flxSales.Item(Row, 74)) And Not CBool(flxSales.Item(Row, COL_HAS_UPSELL_ITEMS)) Then
                                            decQuantityUpsell = CDec(flxSales.Item(Row, COL_QTY))
                                            FetchUpsellItems(CStr(flxSales.Item(Row, COL_PARTNO)), False, Row)
                                            If blnUpsellItemLoad = False Then
                                                flxSales.Item(Row, COL_HAS_UPSELL_ITEMS) = True
                                            End If
                                        End If
                                    Catch
                                    Finally
                                        Try
                                            If cn.State <> ConnectionState.Closed Then cn.Close()
                                        Catch
                                        End Try
                                    End Try
                                End If
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                                ' The item lookup opens on the newly selected row, ready for the
                                ' next part.
                                flxSales_CellButtonClick(Nothing, evParts)


                        End Select

                    End If
                    ' Reset on every exit so the next call does not move the cursor for a lookup
                    ' that did not happen.
                    blnGridEntered = False
                End Try

                ' These steps run only when the lookup did not exit early. The BOM is loaded,
                ' column 6 takes the quantity, the line margin is computed and contract pricing is
                ' applied to the document.
                LoadBOM(Row, True)

                flxSales.Item(Row, 6) = flxSales.Item(Row, COL_QTY)
                flxSales.Item(Row, COL_LINE_MARGIN_PERC) = GetLineMarginPercentage(Row, "", 0)
                If blnBypassContractPricing = False Then
                    CalcContractPricing(False)
                End If

            End If

            ' Descriptions longer than 500 characters are cut to their first 500.
            If Col = COL_DESC Then
                If Len(CStr(flxSales.Item(Row, COL_DESC))) > 500 Then
                    flxSales.Item(Row, COL_DESC) = Mid(CStr(flxSales.Item(Row, COL_DESC)), 1, 500)
                End If
            End If

            ' Changing the bin on an invoice or credit note reloads the bin items for the new
            ' location (except for type 5 items). It also forgets any serial assignment and
            ' rechecks available quantity.
            If Col = COL_STORAGE_BIN Then
                If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                    If CInt(flxSales.Item(Row, COL_TYPE)) <> 5 Then
                        getAllBinItems(CStr(flxSales.Item(Row, COL_PARTNO)), CStr(flxSales.Item(Row, COL_STORAGE_BIN)), Row, CInt(flxSales.Item(Row, COL_TYPE)), txtDocNumber.Text)
                    End If
                    blnSerialNumberAssigned = False
                    CheckQuantityAvailable(Row)
                End If
            End If

            ' A quantity edit first validates zero and sign, then derives the stock quantity and
            ' recomputes discount, total and tax. It then updates partially invoiced sales orders,
            ' back orders, BOM, serials, stock availability, upsells, contract pricing and margin.
            If Col = COL_QTY Then
                SetDecimal(Row)
                Dim decTransactionQty As Decimal
                Dim decTotalQty As Decimal
                Dim objTaxLine As Palladium.Common.Tax.clTaxLine
                Dim decSpecialPrice As Decimal
                Dim decDiscount As Decimal
                blnDTLinesChanged = True
                ' A zero quantity becomes -1 on credit documents and 1 otherwise, with a warning.
                If CDec(flxSales.Item(Row, COL_QTY)) = 0 Then
                    If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then ' Credit Note
                        flxSales.Item(Row, COL_QTY) = -1D
                    Else
                        flxSales.Item(Row, COL_QTY) = 1D
                    End If
                    ' Every warning in this handler first clears a "Record" tag on btnRecord.
                    ' Other checks here read btnRecord.Tag <> "Record" to decide whether prompts
                    ' and availability checks may run.
                    If btnRecord.Tag = "Record" Then
                        btnRecord.Tag = ""
                    End If
                    MessageBox.Show("Quantity Cannot Be Zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ElseIf TransactionType = SalesType.Invoice And PL_ARCreateReturn = 1 And (CDec(flxSales.Item(Row, COL_QTY)) < 0 And Not CBool(flxSales.Item(Row, COL_LINK_FROM))) Then
                    flxSales.Item(Row, COL_QTY) = Math.Round(CDec(flxSales.Item(Row, COL_QTY)), intDecPlaces) * -1

                    If btnRecord.Tag = "Record" Then
                        btnRecord.Tag = ""
                    End If
                    MessageBox.Show("Your System Administrator Has Determined That Quantity Cannot Be Less Than Zero. Please Use The Credit Notes Icon To Capture Negative Quantities.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                ''Day Ahead Logic - Start

                If (intDAAccrualType = 0 Or blnConvertingDA = True) _
                And Len(CStr(flxSales.Item(Row, 0))) > 0 Then

                    'Rule 1
                    If (flxSales.Item(Row, COL_QTY) < 0 And flxSales.Item(Row, COL_DOC_QTY) >= 0) Then
                        ' COL_DOC_QTY still holds the previous stock quantity here, because it is
                        ' only recomputed further down. A new quantity whose sign differs from it
                        ' is therefore reverted to that old value. These rules apply only when
                        ' intDAAccrualType is 0 or blnConvertingDA is set, and only to rows whose
                        ' column 0 holds a value.
                        flxSales.Item(Row, COL_QTY) = flxSales.Item(Row, COL_DOC_QTY)

                        If btnRecord.Tag = "Record" Then
                            btnRecord.Tag = ""
                        End If
                        MessageBox.Show("Quantity cannot be changed from a Positive Quantity to a Negative Quantity.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    ElseIf (flxSales.Item(Row, COL_QTY) > 0 And flxSales.Item(Row, COL_DOC_QTY) < 0) Then
                        flxSales.Item(Row, COL_QTY) = flxSales.Item(Row, COL_DOC_QTY)

                        If btnRecord.Tag = "Record" Then
                            btnRecord.Tag = ""
                        End If
                        MessageBox.Show("Quantity cannot be changed from a Negative Quantity to a Positive Quantity.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If

                '' Day Ahead Logic - End


                If blnLoadingOrConverting = False AndAlso (blnCreditRequestConvert = True Or blnConvertingReq = True Or blnSoToInvoice = True Or blnQuoteToInvoice = True Or blnQuoteToSo = True) _
                AndAlso (flxSales.Item(Row, COL_TAX_LINE) IsNot Nothing And btnRecord.Tag <> "Record") AndAlso CType(flxSales.Item(Row, COL_TAX_LINE), Palladium.Common.Tax.clTaxLine).ReturnManualTax() Then
                    ' During the conversions flagged by blnCreditRequestConvert, blnConvertingReq,
                    ' blnSoToInvoice, blnQuoteToInvoice or blnQuoteToSo, and outside loading and
                    ' record runs, the user is warned when the line's tax line reports manual tax.
                    MessageBox.Show("The Manual Tax Amount Captured will be Removed, due to the Quantity being changed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ' The quantity is rounded to intDecPlaces before any derived value is computed
                ' from it.
                flxSales.Item(Row, COL_QTY) = Math.Round(CDec(flxSales.Item(Row, COL_QTY)), intDecPlaces)
                If TransactionType <> 0 And TransactionType <> SalesType.CreditNote And CDec(flxSales.Item(Row, COL_QTY)) < 0 Then
                    ' And binds before Or, so this reads as (credit requests inactive and sales
                    ' order) or quote. On those documents, negative quantities of type 1 and type
                    ' 11 items are flipped positive with a warning, while other types may stay
                    ' negative.
                    If blnCreditRequestActive = False And TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.Quote Then
                        If CInt(flxSales.Item(Row, COL_TYPE)) = 1 Then
                            flxSales.Item(Row, COL_QTY) = CDec(flxSales.Item(Row, COL_QTY)) * -1
                            If btnRecord.Tag = "Record" Then
                                btnRecord.Tag = ""
                            End If
                            MessageBox.Show("Quantity Cannot Be Negative for Inventory Items on Non-Invoice Documents. Only Negative Service Items Are Allowable. This Function is Only Available Using the Credit Request Feature.  This Can be Activated in The Control Panel, Under The Options Section.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ElseIf CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then
                            flxSales.Item(Row, COL_QTY) = CDec(flxSales.Item(Row, COL_QTY)) * -1
                            If btnRecord.Tag = "Record" Then
                                btnRecord.Tag = ""
                            End If
                            MessageBox.Show("Quantity Cannot Be Negative for Buyout Items on Non-Invoice Documents. Only Negative Service Items Are Allowable. This Function is Only Available Using the Credit Request Feature.  This Can be Activated in The Control Panel, Under The Options Section.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                End If

                ' Column 49 follows the quantity except when converting a sales order to an
                ' invoice or when the flag in column 64 is set.
                If blnSoToInvoice = False And flxSales.Item(Row, 64) = False Then
                    flxSales.Item(Row, 49) = flxSales.Item(Row, COL_QTY)
                End If

                ' Types other than 1 copy the selling quantity as the stock quantity. Type 1
                ' multiplies by the unit multiplier and rounds to intDecPlaces, for example 2.5 ×
                ' 12 = 30.
                If CInt(flxSales.Item(Row, COL_TYPE)) <> 1 _
                And CInt(flxSales.Item(Row, COL_TYPE)) <> 11 Then 'Not Inventory Item And Not Buyout Item
                    flxSales.Item(Row, COL_DOC_QTY) = flxSales.Item(Row, COL_QTY)
                ElseIf CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then
                    flxSales.Item(Row, COL_DOC_QTY) = flxSales.Item(Row, COL_QTY)
                Else
                    flxSales.Item(Row, COL_DOC_QTY) = Math.Round(CDec(flxSales.Item(Row, COL_QTY)) * CDec(flxSales.Item(Row, COL_UNIT_MULTIPLIER)), intDecPlaces)
                End If

                ' The stock quantity always takes the selling quantity's sign. Example: a
                ' multiplier of -12 turns 2 into -24, which is flipped to 24.
                If CDec(flxSales.Item(Row, COL_QTY)) > 0 And CDec(flxSales.Item(Row, COL_DOC_QTY)) < 0 Then
                    flxSales.Item(Row, COL_DOC_QTY) = CDec(flxSales.Item(Row, COL_DOC_QTY)) * -1
                ElseIf CDec(flxSales.Item(Row, COL_QTY)) < 0 And CDec(flxSales.Item(Row, COL_DOC_QTY)) > 0 Then
                    flxSales.Item(Row, COL_DOC_QTY) = CDec(flxSales.Item(Row, COL_DOC_QTY)) * -1
                End If

                If CInt(flxSales.Item(Row, COL_TYPE)) = 1 _
                Or CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then
                    decTransactionQty = CDec(flxSales.Item(Row, COL_QTY))
                Else
                    decTransactionQty = CDec(flxSales.Item(Row, COL_DOC_QTY))
                End If

                decSpecialPrice = CDec(flxSales.Item(Row, COL_SEL_PRICE))
                decDiscount = 0
                decTotalQty = 0
                ' This uses the same total rule as the item load. Example: 4 at 12.50 with a 15%
                ' discount is 50.00 less 7.50, for a total of 42.50.
                decTotalQty = Math.Round(decSpecialPrice * decTransactionQty, 2)

                If CDec(flxSales.Item(Row, COL_DISC_PERC)) >= 100 Then
                    flxSales.Item(Row, COL_DISC_PERC) = 100D
                    flxSales.Item(Row, COL_DISC_PERC_BACKUP) = 100D
                    decDiscount = decTotalQty * -1
                ElseIf CDec(flxSales.Item(Row, COL_DISC_PERC)) < 0 Then
                    flxSales.Item(Row, COL_DISC_PERC) = 0D
                    flxSales.Item(Row, COL_DISC_PERC_BACKUP) = 0D
                    decDiscount = 0
                Else
                    decDiscount = Math.Round(decTotalQty * (CDec(flxSales.Item(Row, COL_DISC_PERC)) / 100), 2) * -1
                End If
                flxSales.Item(Row, COL_DISC_AMT) = decDiscount

                decSpecialPrice = Math.Round((decSpecialPrice * decTransactionQty) + decDiscount, 2)
                flxSales.Item(Row, COL_TOT_EXCL) = decSpecialPrice


                ' Ordinary items recompute tax through the stored tax line. Minimum-tax items use
                ' the helper and then the discount handler.
                If CheckIsMTVorOverrideTaxItem(CStr(flxSales.Item(Row, COL_PARTNO))) = False Then
                    If oTaxCodes.TaxNotSetup = False Then
                        Try
                            objTaxLine = CType(flxSales.Item(Row, COL_TAX_LINE), Palladium.Common.Tax.clTaxLine)
                            ' With blnIgnoreManualTax and manual tax on the line, the existing tax
                            ' amount is kept but rescaled for each detail line. When picked-item
                            ' totals exist outside a record run, it is scaled by quantity over the
                            ' picked total; during conversions, by quantity over the remaining
                            ' quantity; otherwise it is left unchanged. Example: 15.00 tax on 10
                            ' remaining with a new quantity of 4 gives 6.00.
                            If blnIgnoreManualTax And objTaxLine.ReturnManualTax Then
                                objTaxLine.InputLineAmount = CType(flxSales.Item(Row, COL_TOT_EXCL), Decimal)
                                Dim lngCount As Integer
                                For lngCount = 0 To objTaxLine.Count - 1
                                    ' The picked-item scaling uses the dictionary entry whose key
                                    ' matches the part number, compared without regard to case,
                                    ' and only when oOrdersGlobal holds an order for that part.
                                    ' Continue For then skips the other two branches for this
                                    ' detail line.
                                    If (dicPickedItemsTotalQty.Count > 0) And (btnRecord.Tag <> "Record") Then
                                        For Each objClOrder As clWHOrder In oOrdersGlobal
                                            If StrComp(objClOrder.PartNumber, CStr(flxSales.Item(Row, COL_PARTNO)), CompareMethod.Text) = 0 Then
                                                For Each kvp As KeyValuePair(Of String, Decimal) In dicPickedItemsTotalQty
                                                    If StrComp(kvp.Key, CStr(flxSales.Item(Row, COL_PARTNO)), CompareMethod.Text) = 0 Then
                                                        objTaxLine.DetailLine(lngCount).EnterTaxAmount = CType(flxSales.Item(Row, COL_QTY) * flxSales.Item(Row, COL_TAX_AMT) / kvp.Value, Decimal)
                                                    End If
                                                Next
                                            End If
                                        Next
                                        Continue For
                                    End If

                                    If blnIsConvertingDoc Then
                                        objTaxLine.DetailLine(lngCount).EnterTaxAmount = CType(flxSales.Item(Row, COL_QTY) * flxSales.Item(Row, COL_TAX_AMT) / flxSales.Item(Row, COL_REMAINING_QTY), Decimal)
                                    Else
                                        objTaxLine.DetailLine(lngCount).EnterTaxAmount = CDec(flxSales.Item(Row, COL_TAX_AMT))
                                    End If
                                Next
                                If objTaxLine.LineNotValid = False Then
                                    flxSales.Item(Row, COL_TAX_AMT) = objTaxLine.ReturnTotalTax()
                                End If
                            ElseIf (blnIgnoreManualTax = False) Or (blnIgnoreManualTax = True And objTaxLine.ReturnManualTax = False And objTaxLine.ReturnTotalRate = 0) Then
                                objTaxLine.InputLineAmount = CType(flxSales.Item(Row, COL_TOT_EXCL), Decimal)
                                objTaxLine.InputTaxCode = CStr(flxSales.Item(Row, COL_TAX_CODE))
                                If objTaxLine.LineNotValid = False Then
                                    flxSales.Item(Row, COL_TAX_AMT) = objTaxLine.ReturnTotalTax()
                                End If
                            End If
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                Else
                    ' Minimum-tax items recalculate only outside loading or conversion, under the
                    ' same record-run, remaining-quantity and billing conditions as on item load.
                    If blnLoadingOrConverting = False And (blnRecordInProgress = False Or (blnRecordInProgress = True And bitIsAddDelCostLine = True)) Then
                        If Not blnIsConvertingDoc _
                        OrElse (blnIsConvertingDoc _
                        And CDec(flxSales.Item(Row, COL_DOC_QTY)) <> CDec(flxSales.Item(Row, COL_REMAINING_QTY))) Then
                            If blnSalesCycleBilling = False Then
                                Dim entSalesHelper As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                                '' method name is not "Calculate MTV", don't change it without knowing
                                MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Qty, entSalesHelper, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, CStr(IIf(blnIsConvertingDoc = False And TransactionType = SalesType.CreditNote, PickedDocumentNumber, String.Empty)), False, 0D)
                                FromEntityToFlxGrid(entSalesHelper, flxSales.Rows(Row))
                            End If
                        End If
                    End If

                    ' For minimum-tax items the discount handler is re-run, so its discount, total
                    ' and helper steps follow the changed quantity.
                    FlxAfterEdit(COL_DISC_PERC, Row)
                End If

                '#################################################################################
                ' Updating the sale qty if the document is being closed partial using Invoices ##
                '#################################################################################
                If TransactionType = SalesType.SalesOrder And CDec(flxSales.Item(Row, COL_INV_QTY)) > 0 Then

                    ' On a sales order that is partly invoiced, column 6 plus the change in
                    ' quantity must stay at zero or above. Example: with an invoiced quantity of
                    ' 10 and column 6 at 4, a new quantity of 5 gives 4 - 5 = -1 and is reset to
                    ' 10. A new quantity of 8 moves column 6 to 2 and COL_INV_QTY to 8.
                    If CDec(flxSales.Item(Row, COL_QTY)) <> CDec(flxSales.Item(Row, COL_INV_QTY)) Then

                        Dim decDeltaQty As Decimal = CDec(flxSales.Item(Row, COL_QTY)) - CDec(flxSales.Item(Row, COL_INV_QTY))
                        If CDec(flxSales.Item(Row, 6)) + decDeltaQty < 0 Then
                            If btnRecord.Tag = "Record" Then
                                btnRecord.Tag = ""
                            End If
                            MessageBox.Show("Warning: The Sales Order quantity cannot be less than what has been invoiced.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            flxSales.Item(Row, COL_QTY) = Math.Round(CDec(flxSales.Item(Row, COL_INV_QTY)), intDecPlaces)
                        Else
                            flxSales.Item(Row, COL_INV_QTY) = CDec(flxSales.Item(Row, COL_QTY))
                            flxSales.Item(Row, 6) += decDeltaQty
                        End If

                    End If

                ElseIf TransactionType = SalesType.CreditRequest And blnAdjusting = True Then
                    ' While adjusting a credit request, column 6 simply follows the quantity.
                    flxSales.Item(Row, 6) = flxSales.Item(Row, COL_QTY)
                End If


                ' Back-order handling runs for every quantity edit before the BOM and serial
                ' steps.
                BackOrderRequest(Row, False)

                ' The BOM is reloaded for the new quantity only outside record runs, loading and
                ' conversion.
                If blnRecordInProgress = False AndAlso blnLoadingOrConverting = False Then
                    LoadBOM(Row, False)
                End If

                blnSerialNumberAssigned = False
                If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                    CheckQuantityAvailable(Row)
                End If

                ' Sales orders and quotes keep the backup quantity equal to the latest accepted
                ' quantity.
                If TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.Quote Then
                    Dim decNewQty As Decimal = flxSales.Item(Row, COL_QTY)
                    Dim decBackupQty As Decimal = flxSales.Item(Row, COL_QTY_BACKUP_SO)
                    If decNewQty <> decBackupQty Then
                        flxSales.Item(Row, COL_QTY_BACKUP_SO) = decNewQty
                    End If
                End If

                ' Serial or lot tracked lines on invoices, credit notes and sales orders compare
                ' the quantity now on the line with the serials already assigned, unless
                ' blnCancelAssign is set.
                If blnCancelAssign = False And (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Or TransactionType = SalesType.SalesOrder) And CBool(flxSales.Item(Row, COL_SERIAL_NUMBER)) Then
                    Dim objSerials As clSerialNumbers
                    Dim decTotalSer As Decimal = 0
                    Dim j As Integer

                    ' In this branch Col is COL_QTY, so this reads the selling quantity. On a
                    ' sales order a negative value discards all serial assignments.
                    If TransactionType = SalesType.SalesOrder And CDec(flxSales.Item(Row, Col)) < 0 Then
                        flxSales.Rows(Row).UserData = Nothing
                        flxSales.Item(Row, COL_SERIAL_NUMBER_BACKUP) = ""
                    Else
                        objSerials = CType(flxSales.Rows(Row).UserData, clSerialNumbers)
                        If Not objSerials Is Nothing Then

                            decTotalSer = 0
                            ' clSerialNumbers is indexed from zero, hence j - 1. The summed
                            ' quantities are rounded like the line quantity before they are
                            ' compared.
                            For j = 1 To objSerials.Count
                                decTotalSer += objSerials.Item(j - 1).Quantity
                            Next
                            decTotalSer = Math.Round(decTotalSer, intDecPlaces)

                            ' When serials exist, blnSerialLot is False and the total differs from
                            ' the absolute stock quantity, the user is warned which way the
                            ' quantity moved before RefreshSerialNumbers runs. With no serials
                            ' yet, RefreshSerialNumbers runs directly. Example: 5 assigned against
                            ' a stock quantity of 3 shows a removal message.
                            If blnSerialLot = False And decTotalSer > 0 And IIf(CDec(flxSales.Item(Row, COL_DOC_QTY)) < 0, CDec(flxSales.Item(Row, COL_DOC_QTY)) * -1, CDec(flxSales.Item(Row, COL_DOC_QTY))) <> decTotalSer Then
                                If CDec(flxSales.Item(Row, Col)) > decTotalSer Then
                                    If blnCreditBtnSelected = True Or CDec(flxSales.Item(Row, COL_DOC_QTY)) < 0 Then
                                        If btnRecord.Tag = "Record" Then
                                            btnRecord.Tag = ""
                                        End If

                                        MessageBox.Show("Sell Quantity Has Decreased. New Serial / Lot Numbers Need To Be Included." & vbNewLine _
                                                        & vbNewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Sell Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Else
                                        If btnRecord.Tag = "Record" Then
                                            btnRecord.Tag = ""
                                        End If

                                        MessageBox.Show("Sell Quantity Has Increased. New Serial / Lot Numbers Need To Be Included." & vbNewLine _
                                                        & vbNewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Sell Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                                    End If
                                ElseIf CDec(flxSales.Item(Row, COL_DOC_QTY)) < decTotalSer Then
                                    If blnCreditBtnSelected = True Or CDec(flxSales.Item(Row, COL_DOC_QTY)) < 0 Then
                                        If btnRecord.Tag = "Record" Then
                                            btnRecord.Tag = ""
                                        End If

                                        MessageBox.Show("Sell Quantity Has Increased. Removal Of Serial / Lot Numbers Required." & vbNewLine _
                                                        & vbNewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Sell Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Else
                                        If btnRecord.Tag = "Record" Then
                                            btnRecord.Tag = ""
                                        End If

                                        MessageBox.Show("Sell Quantity Has Decreased. Removal Of Serial / Lot Numbers Required." & vbNewLine _
                                                        & vbNewLine & "If No Ammendments Are Made To The Serial / Lot Numbers, The Original Sell Quantity Will Be Displayed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    End If
                                End If

                                RefreshSerialNumbers(Row)
                            End If
                        Else
                            RefreshSerialNumbers(Row)
                        End If

                    End If


                End If

                ' This is the same sales-order stock check as on item load, but it is skipped
                ' during a record run. Here the connection is opened and closed around the query
                ' itself.
                If TransactionType = SalesType.SalesOrder And SOUnavailableOnHand <> Settings.mEntEnums.PL_SOUnavailable.Allow _
                And flxSales.Item(Row, COL_TYPE) = Settings.mEnums.PL_InvItemType.Inventory_Item _
                And btnRecord.Tag <> "Record" And blnIgnoreSOItemAvail = False Then

                    Dim decAvailQty As Decimal = 0
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cmdAvail As New SqlCommand("SELECT decAvail FROM tblInvExt (NOLOCK) WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName", cn)
                        cmdAvail.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(Row, COL_PARTNO)))
                        cmdAvail.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(Row, COL_STORAGE_BIN)))
                        decAvailQty = CDec(cmdAvail.ExecuteScalar)
                    Catch
                        decAvailQty = 0
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try

                    If decAvailQty + CDec(flxSales.Item(Row, COL_REMAINING_QTY)) - CDec(flxSales.Item(Row, COL_DOC_QTY)) < 0 Then
                        If SOUnavailableOnHand = Settings.mEntEnums.PL_SOUnavailable.RestrictQty Then
                            If MessageBox.Show("There is No Stock Available for Item (" & CStr(flxSales.Item(Row, COL_PARTNO)) & ")." & vbNewLine & "Available Stock: " & decAvailQty.ToString & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                If btnRecord.Tag = "Record" Then
                                    btnRecord.Tag = ""
                                End If

                                If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then
                                    If decAvailQty <= 0 Then
                                        flxSales.Item(Row, COL_QTY) = -1D
                                    Else
                                        flxSales.Item(Row, COL_QTY) = decAvailQty * -1
                                    End If
                                Else
                                    If decAvailQty <= 0 Then
                                        flxSales.Item(Row, COL_QTY) = 1D
                                    Else
                                        flxSales.Item(Row, COL_QTY) = decAvailQty
                                    End If
                                End If

                                FlxAfterEdit(4, Row, False, False, False, False, False, False, False, True)

                            End If
                        ElseIf SOUnavailableOnHand = Settings.mEntEnums.PL_SOUnavailable.Prevent Then
                            Throw New InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Sales Order." & vbNewLine & "Item (" & CStr(flxSales.Item(Row, COL_PARTNO)) & ")")
                        End If
                    End If


                End If
                ' Upsell Function
                ' Don't load or open upsell for credit documents or if document subtotal value is negative.
                If Not (blnCopyNoUpsell = True Or TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Or (TransactionType = SalesType.Invoice And nudTotal.Value < 0)) Then
                    ' Upsells are skipped for copies without upsells, credit documents and
                    ' invoices with a negative total. Errors while fetching them are swallowed, so
                    ' a quantity edit never fails because of upsells.
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        If CBool(flxSales.Item(Row, 74)) And Not CBool(flxSales.Item(Row, COL_HAS_UPSELL_ITEMS)) Then
                            decQuantityUpsell = CDec(flxSales.Item(Row, COL_QTY))
                            FetchUpsellItems(CStr(flxSales.Item(Row, COL_PARTNO)), False, Row)
                            If blnUpsellItemLoad = False Then
                                flxSales.Item(Row, COL_HAS_UPSELL_ITEMS) = True
                            End If
                        End If
                    Catch
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                End If


                ' Must Leave Grid and Return to Part Code. Prevents Scrolling Problems
                If blnGridEntered = True Then
                    ' If blnGridEntered is still set, None moves to the next row's part cell,
                    ' adding a row at the end. Enter does the same and then opens the item lookup
                    ' there.
                    Select Case ReferenceProcessDocsSales
                        Case mEnums.PL_Processing.None
                            If flxSales.Row = flxSales.Rows.Count - 1 Then
                                ValidateGridAddNewIfNeeded(False, False, False, False)
                                flxSales.Select(flxSales.Rows.Count - 1, COL_PARTNO, True)
                            Else
                                flxSales.Select(flxSales.Row + 1, COL_PARTNO, True)
                            End If
                        Case mEnums.PL_Processing.Enter
                            Dim lngRow As Long = 0
                            blnGridInvExists = True
                            flxSales.FinishEditing(True)

                            If flxSales.Row = flxSales.Rows.Count - 1 Then
                                ValidateGridAddNewIfNeeded(False, False, False, False)
                                lngRow = flxSales.Rows.Count - 1
                                flxSales.Select(lngRow, COL_PARTNO, True)
                            Else
                                lngRow = flxSales.Row + 1
                                flxSales.Select(lngRow, COL_PARTNO, True)
                            End If
                            Dim evPN As New RowColEventArgs(lngRow, 1)
                            strAutoSearch = ""
                            flxSales_CellButtonClick(Nothing, evPN)

                    End Select
                    blnGridEntered = False
                End If
                ' Column 6 follows the quantity, except while adjusting, when it follows only on
                ' rows whose column 0 is zero or less.
                If blnAdjusting = False Then
                    flxSales.Item(Row, 6) = flxSales.Item(Row, COL_QTY)
                Else
                    If CInt(flxSales.Item(Row, 0)) <= 0 Then
                        flxSales.Item(Row, 6) = flxSales.Item(Row, COL_QTY)
                    End If
                End If
                If blnBypassContractPricing = False Then
                    CalcContractPricing(False)
                End If
                ' The text passed to the margin calculation comes from the first set flag among
                ' the pairs 64/66, 65/67 and 87/88, or is empty. IIf evaluates every branch, which
                ' here only reads cells.
                flxSales.Item(Row, COL_LINE_MARGIN_PERC) = GetLineMarginPercentage(Row, CStr(IIf(CBool(flxSales.Item(Row, 64)), CStr(flxSales.Item(Row, 66)), IIf(CBool(flxSales.Item(Row, 65)), CStr(flxSales.Item(Row, 67)), IIf(CBool(flxSales.Item(Row, 87)), CStr(flxSales.Item(Row, 88)), "")))), 0)
                ' The margin handler is re-run with blnBypassMarginAuth True, so a quantity edit
                ' never raises the minimum-margin prompt.
                FlxAfterEdit(COL_LINE_MARGIN_PERC, Row, False, False, False, False, False, True, blnBypassContractPricing)

                ' Lines whose part has rows in tblInvContainers update their containers through
                ' CheckContainersBtn. A failed count is treated as no containers.
                If blnCancelAssign = False And blnSalesCycleBilling = False Then
                    Dim blnReturnValue As Boolean = False
                    ''Task 12295 :Sales Order Update for Hire Item Containers. Check if the item has containers.
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(strPartNumber) FROM tblInvContainers (NOLOCK) WHERE strPartNumber = @SQstrPartNumber", cn)
                        cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(Row, COL_PARTNO)))
                        Dim lngCnt As Long
                        lngCnt = CLng(cmd.ExecuteScalar)
                        If lngCnt > 0 Then
                            blnReturnValue = True
                        End If
                    Catch
                        blnReturnValue = False
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                    If blnReturnValue = True Then
                        CheckContainersBtn(False, True, Row, False)
                    End If
                End If
            End If

            ' Units are cut to their first 15 characters.
            If Col = COL_UNIT Then
                If Len(CStr(flxSales.Item(Row, COL_UNIT))) > 15 Then
                    flxSales.Item(Row, COL_UNIT) = Mid(CStr(flxSales.Item(Row, COL_UNIT)), 1, 15)
                End If
            End If
            If Col = COL_SEL_PRICE Then
                blnDTLinesChanged = True
                Dim decDiscAmt As Decimal = 0
                Dim decSubTotal As Decimal = 0
                Dim decQty As Decimal = 0
                Dim decUnitPrice As Decimal = 0
                ' Prices are kept positive unless the line is linked, so credits carry their sign
                ' in the quantity rather than in the price.
                If CDec(flxSales.Item(Row, COL_SEL_PRICE)) < 0 And Not CBool(flxSales.Item(Row, COL_LINK_FROM)) Then
                    flxSales.Item(Row, COL_SEL_PRICE) = CDec(flxSales.Item(Row, COL_SEL_PRICE)) * -1
                End If
                If CDec(flxSales.Item(Row, COL_SEL_PRICE)) <> CDec(flxSales.Item(Row, COL_SEL_PRICE_BACKUP)) Then
                    ' Approval is needed when the price differs from its backup, the row is not
                    ' being filled by an item lookup, and the user is neither an admin nor allowed
                    ' price changes. On a repair job, a change to exactly zero needs no approval.
                    If Not blnNewLine And (((Not PL_oCurrentUser.IsAdmin) And (Not PL_oCurrentUser.ARPriceChangeAllowed) And (chkRepair.Checked = False)) _
                        Or ((Not PL_oCurrentUser.IsAdmin) And (Not PL_oCurrentUser.ARPriceChangeAllowed) And (chkRepair.Checked = True) _
                        And (CDec(flxSales.Item(Row, COL_SEL_PRICE)) <> 0))) Then
                        Dim objAuth As New frmAuthorization(frmAuthorization.AuthType.Sales)
                        Dim objUsers As clUsers
                        Dim objUser As cUser
                        Dim objAuthTrack As clAuthTrack
                        objAuth.Text = "Price " & objAuth.Text

                        Try
                            objUsers = New clUsers
                            ' The approver list holds admins and users with price change rights
                            ' who are not locked out.
                            For Each objUser In objUsers
                                If objUser.IsAdmin = True Or (objUser.ARPriceChangeAllowed = True) Then
                                    If objUser.IsLockedOut = False Then
                                        objAuth.lvwUsers.Items.Add(objUser.UserName, 0)
                                    End If
                                End If
                            Next

                            ' The dialog reopens until the selected user's password matches.
                            ' Cancelling restores the backup price and re-runs this handler for
                            ' the price column, so the totals follow the old price. If no user is
                            ' selected, SelectedItems(0) throws and the Catch below shows the
                            ' error and exits.
                            Do
200:
                                If objAuth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                                    flxSales.Item(Row, COL_SEL_PRICE) = CDec(flxSales.Item(Row, COL_SEL_PRICE_BACKUP))
                                    FlxAfterEdit(COL_SEL_PRICE, Row)
                                    Exit Function
                                End If
                                If objUsers.Item(objAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(objAuth.txtPassword.Text) = True Then
                                    Exit Do
                                Else
                                    MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    objAuth.txtPassword.Clear()
                                End If
                            Loop


                            ' Each approval is queued in oAuthorizeTracking with the approver, the
                            ' current user, the part and any reason. The accepted price becomes
                            ' the new backup, so the same value is not questioned again.
                            objAuthTrack = New clAuthTrack
                            objAuthTrack.DocType = 1
                            objAuthTrack.Adjust = False
                            objAuthTrack.AuthUserName = objAuth.lvwUsers.SelectedItems(0).Text
                            objAuthTrack.UserName = PL_oCurrentUser.UserName
                            objAuthTrack.ChangeType = 3
                            If Len(objAuth.cboAuthReason.Text) > 0 Then
                                objAuthTrack.ReasonCode = objAuth.cboAuthReason.Text
                            End If
                            objAuthTrack.PartNumber = CStr(flxSales.Item(Row, COL_PARTNO))
                            oAuthorizeTracking.Add(objAuthTrack)

                            flxSales.Item(Row, COL_SEL_PRICE_BACKUP) = CDec(flxSales.Item(Row, COL_SEL_PRICE))

                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)
                            flxSales.Focus()
                            Exit Function
                        End Try

                    End If
                End If

                ' The total is rebuilt from the new price by the same quantity choice, cent
                ' rounding and discount limits as on item load.
                If CInt(flxSales.Item(Row, COL_TYPE)) = 1 Or CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then
                    decQty = CDec(flxSales.Item(Row, COL_QTY))
                Else
                    decQty = CDec(flxSales.Item(Row, COL_DOC_QTY))
                End If

                decUnitPrice = CDec(flxSales.Item(Row, COL_SEL_PRICE))
                decDiscAmt = 0
                decSubTotal = 0
                decSubTotal = Math.Round(decUnitPrice * decQty, 2)

                If CDec(flxSales.Item(Row, COL_DISC_PERC)) >= 100 Then
                    flxSales.Item(Row, COL_DISC_PERC) = 100D
                    flxSales.Item(Row, COL_DISC_PERC_BACKUP) = 100D
                    decDiscAmt = decSubTotal * -1
                ElseIf CDec(flxSales.Item(Row, COL_DISC_PERC)) < 0 Then
                    flxSales.Item(Row, COL_DISC_PERC) = 0D
                    flxSales.Item(Row, COL_DISC_PERC_BACKUP) = 0D
                    decDiscAmt = 0
                Else
                    decDiscAmt = Math.Round(decSubTotal * (CDec(flxSales.Item(Row, COL_DISC_PERC)) / 100), 2) * -1
                End If
                flxSales.Item(Row, COL_DISC_AMT) = decDiscAmt
                decUnitPrice = Math.Round((decUnitPrice * decQty) + decDiscAmt, 2)
                flxSales.Item(Row, COL_TOT_EXCL) = decUnitPrice

                ' When ESD is enabled for Zambia, price edits skip the normal tax line path and go
                ' through the minimum-tax branch, which also applies the insurance levy handling.
                Dim blnIsZambiaESD As Boolean = If(DefaultOptions.IsESDEnabled, DefaultOptions.ESDCountry = CountryTeleCodesEnum.Zambia.ToString(), False)

                If CheckIsMTVorOverrideTaxItem(CStr(flxSales.Item(Row, COL_PARTNO))) = False And Not blnIsZambiaESD Then
                    ' Linked lines keep their existing tax amount when the price changes.
                    If oTaxCodes.TaxNotSetup = False And CBool(flxSales.Item(Row, COL_LINK_FROM)) = False Then
                        Try
                            Dim objTaxLine As Palladium.Common.Tax.clTaxLine
                            objTaxLine = CType(flxSales.Item(Row, COL_TAX_LINE), Palladium.Common.Tax.clTaxLine)
                            objTaxLine.InputLineAmount = CType(flxSales.Item(Row, COL_TOT_EXCL), Decimal)
                            objTaxLine.InputTaxCode = CStr(flxSales.Item(Row, COL_TAX_CODE))

                            If objTaxLine.LineNotValid = False Then
                                Dim Ob As Object = objTaxLine.ReturnTotalTax()
                                Dim d As Decimal = CType(Ob, Decimal)
                                flxSales.Item(Row, COL_TAX_AMT) = d
                            End If

                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                Else
                    If blnRecordInProgress = False Or (blnRecordInProgress = True And bitIsAddDelCostLine = True) Then
                        If Not blnIsConvertingDoc _
                        OrElse (blnIsConvertingDoc _
                        And CDec(flxSales.Item(Row, COL_DOC_QTY)) <> CDec(flxSales.Item(Row, COL_REMAINING_QTY))) Then
                            If blnSalesCycleBilling = False Then
                                Dim entSalesHelper As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                                '' method name is not "Calculate MTV", don't change it without knowing
                                MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.UnitCost, entSalesHelper, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, "", False, 0D)
                                FromEntityToFlxGrid(entSalesHelper, flxSales.Rows(Row))
                                ZambiaTaxHelper.HandleInsuranceLevyTaxForZambia(entSalesHelper, strTaxCode, oTaxCodes, oCustomerExemptions)
                            End If
                        End If
                    End If
                End If

                ' After a price change, the discount handler recomputes discount, total and tax,
                ' and contract pricing runs for the document. The margin is recalculated, and the
                ' below-minimum acceptance is reset so that the new margin is checked again by the
                ' margin handler.
                FlxAfterEdit(COL_DISC_PERC, Row)
                '... And then calc the contract pricing.
                CalcContractPricing(False)
                flxSales.Item(Row, COL_LINE_MARGIN_PERC) = GetLineMarginPercentage(Row, "", 0)
                flxSales.Item(Row, COL_MARGIN_BELOW_MIN) = False ''Reset the flag show that quote margin not needs to  be authorized with every change of unit price
                FlxAfterEdit(COL_LINE_MARGIN_PERC, Row)
            End If
            If Col = COL_DISC_PERC Then

                blnDTLinesChanged = True

                ' A discount that differs from its backup needs approval unless the user is an
                ' admin, has price change rights, or the caller passed blnLineDiscOveride.
                ' Cancelling restores the backup discount and re-enters with blnLineDiscOveride
                ' True, so the restore is not questioned again.
                If CDec(flxSales.Item(Row, COL_DISC_PERC)) <> CDec(flxSales.Item(Row, COL_DISC_PERC_BACKUP)) Then
                    If Not PL_oCurrentUser.IsAdmin And Not PL_oCurrentUser.ARPriceChangeAllowed And Not blnLineDiscOveride Then
                        Dim objAuth As New frmAuthorization(frmAuthorization.AuthType.Sales)
                        Dim objUsers As clUsers
                        Dim objUser As cUser
                        Dim objAuthTrack As clAuthTrack

                        objAuth.Text = "Line Discount " & objAuth.Text
                        Try
                            objUsers = New clUsers
                            For Each objUser In objUsers
                                If objUser.IsAdmin = True Or (objUser.ARPriceChangeAllowed = True) Then
                                    If objUser.IsLockedOut = False Then
                                        objAuth.lvwUsers.Items.Add(objUser.UserName, 0)
                                    End If
                                End If
                            Next

                            Do
300:
                                If objAuth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                                    flxSales.Item(Row, COL_DISC_PERC) = CDec(flxSales.Item(Row, COL_DISC_PERC_BACKUP))
                                    FlxAfterEdit(COL_DISC_PERC, Row, False, False, True, False, False, blnBypassMarginAuth)
                                    Exit Function
                                End If

                                If objUsers.Item(objAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(objAuth.txtPassword.Text) = True Then
                                    Exit Do
                                Else
                                    MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    objAuth.txtPassword.Clear()
                                End If
                            Loop


                            ' The approval is logged as for price changes but under its own change
                            ' type, and the approved discount becomes the backup.
                            objAuthTrack = New clAuthTrack
                            objAuthTrack.DocType = 1
                            objAuthTrack.Adjust = False
                            objAuthTrack.AuthUserName = objAuth.lvwUsers.SelectedItems(0).Text
                            objAuthTrack.UserName = PL_oCurrentUser.UserName
                            objAuthTrack.ChangeType = 4
                            If Len(objAuth.cboAuthReason.Text) > 0 Then
                                objAuthTrack.ReasonCode = objAuth.cboAuthReason.Text
                            End If
                            objAuthTrack.PartNumber = CStr(flxSales.Item(Row, COL_PARTNO))
                            oAuthorizeTracking.Add(objAuthTrack)

                            flxSales.Item(Row, COL_DISC_PERC_BACKUP) = CDec(flxSales.Item(Row, COL_DISC_PERC))

                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)
                            flxSales.Focus()
                            Exit Function
                        End Try
                    End If

                End If
                Dim decQty As Decimal = 0
                If CInt(flxSales.Item(Row, COL_TYPE)) = 1 Or CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then
                    decQty = CDec(flxSales.Item(Row, COL_QTY))
                Else
                    decQty = CDec(flxSales.Item(Row, COL_DOC_QTY))
                End If

                Dim decUnitCost As Decimal = CDec(flxSales.Item(Row, COL_SEL_PRICE))
                Dim decDiscAmt As Decimal = 0
                Dim decSubTot As Decimal = 0

                ' Example: 2 at 150.00 with 12.5% discount gives 300.00 less 37.50, a total of
                ' 262.50, which then feeds the tax line.
                decSubTot = decQty * decUnitCost
                decSubTot = Math.Round(decSubTot, 2)

                If CDec(flxSales.Item(Row, COL_DISC_PERC)) >= 100 Then
                    flxSales.Item(Row, COL_DISC_PERC) = 100D
                    flxSales.Item(Row, COL_DISC_PERC_BACKUP) = 100D
                    decDiscAmt = decSubTot * -1
                ElseIf CDec(flxSales.Item(Row, COL_DISC_PERC)) < 0 Then
                    flxSales.Item(Row, COL_DISC_PERC) = 0D
                    flxSales.Item(Row, COL_DISC_PERC_BACKUP) = 0D
                    decDiscAmt = 0
                Else
                    decDiscAmt = Math.Round(decSubTot * (CDec(flxSales.Item(Row, COL_DISC_PERC)) / 100), 2) * -1
                End If

                flxSales.Item(Row, COL_DISC_AMT) = decDiscAmt

                decUnitCost = Math.Round((decUnitCost * decQty) + decDiscAmt, 2)
                flxSales.Item(Row, COL_TOT_EXCL) = decUnitCost

                If CheckIsMTVorOverrideTaxItem(CStr(flxSales.Item(Row, COL_PARTNO))) = False Then
                    If oTaxCodes.TaxNotSetup = False Then
                        Dim objTaxLine As Palladium.Common.Tax.clTaxLine

                        Try
                            objTaxLine = CType(flxSales.Item(Row, COL_TAX_LINE), Palladium.Common.Tax.clTaxLine)

                            ' When manual tax must be kept, every detail line of the tax line is
                            ' given the current tax amount instead of being recomputed from the
                            ' new total. The total tax is then read back as usual.
                            If blnIgnoreManualTax Then
                                ' when trying to roll back to the original amount, the manual amount the user entered with the transaction is taken
                                ' so the check is done on header level (whether or not manual tax has been used)
                                Dim lngCount As Integer
                                For lngCount = 0 To objTaxLine.Count - 1
                                    objTaxLine.DetailLine(lngCount).EnterTaxAmount = CDec(flxSales.Item(Row, COL_TAX_AMT))
                                Next
                            Else
                                objTaxLine.InputLineAmount() = CType(flxSales.Item(Row, COL_TOT_EXCL), Decimal)
                                objTaxLine.InputTaxCode = CStr(flxSales.Item(Row, COL_TAX_CODE))
                            End If

                            If objTaxLine.LineNotValid = False Then
                                flxSales.Item(Row, COL_TAX_AMT) = objTaxLine.ReturnTotalTax()
                            End If

                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                Else
                    'If it is a MTV tax item and it is not invoice conversion, then don't execute the price change authority.
                    'Let the item be assumed as IsMTVTaxItem=True itself
                    'Perform the price change authority and change the IsMTVTaxItem to false as the item is not treated as IsMTVTaxItem
                    'On the other hand, if its MTV tax item or override tax item and its invoice conversion, continue with normal process.
                    'Because the price change auth is already done in the conversion screen. Hence bypassed here in SR conversion to invoice screen

                    If blnRecordInProgress = False Or (blnRecordInProgress = True And bitIsAddDelCostLine = True) Then
                        If Not blnIsConvertingDoc _
                        OrElse (blnIsConvertingDoc _
                        And CDec(flxSales.Item(Row, COL_DOC_QTY)) <> CDec(flxSales.Item(Row, COL_REMAINING_QTY))) Then
                            If blnSalesCycleBilling = False Then
                                Dim entSalesHelper As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                                '' method name is not "Calculate MTV", don't change it without knowing
                                MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.Discount, entSalesHelper, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, "", False, 0D)
                                FromEntityToFlxGrid(entSalesHelper, flxSales.Rows(Row))
                            End If
                        End If
                    End If
                End If

                flxSales.Item(Row, COL_LINE_MARGIN_PERC) = GetLineMarginPercentage(Row, "", 0)
                flxSales.Item(Row, COL_MARGIN_BELOW_MIN) = False
                ' The minimum-margin check runs only for lines with a positive discount, passing
                ' on the caller's blnBypassMarginAuth.
                If flxSales.Item(Row, COL_DISC_PERC) > 0 Then
                    FlxAfterEdit(COL_LINE_MARGIN_PERC, Row, False, False, False, False, False, blnBypassMarginAuth)
                End If
                ' Column 57 is set once, when column 56 is True and the discount no longer equals
                ' the value held in column 58.
                If CBool(flxSales.Item(Row, 56)) And flxSales.Item(Row, 57) = False And CDec(flxSales.Item(Row, COL_DISC_PERC)) <> CDec(flxSales.Item(Row, 58)) Then
                    flxSales.Item(Row, 57) = True
                End If

            End If

            If Col = COL_LINE_MARGIN_PERC Then

                Try
                    ' Lines with a negative quantity skip the margin check. The Finally still
                    ' closes the connection.
                    If CDec(flxSales.Item(Row, COL_QTY)) < 0 Then
                        Exit Function
                    End If

                    Dim strPartNo As String = CStr(flxSales.Item(Row, COL_PARTNO))

                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim bln As Boolean = False
                    Dim dblMurphy As Decimal = 0
                    Dim intAlertOnMinMarginPerc As Settings.mEnums.PL_InvAlertOnMinMarginPerc = Settings.mEnums.PL_InvAlertOnMinMarginPerc.Alert_User


                    ' During a record run, the category margin settings of every part in the grid
                    ' are loaded once into InteropHelper.dicInvSettings, keyed by stored part
                    ' number; IsUsedInvSettings stops the query from repeating. Each part gets its
                    ' own parameter, so three rows give IN (@SQPart0,@SQPart1,@SQPart2), and the
                    ' same list is also matched against both barcode columns.
                    If InteropHelper.IsUsedInvSettings = False And btnRecord.Tag = "Record" Then
                        ' Getting all the parts no into a list of string to check inventory settings info in tblinvsettings
                        Dim lstPartNumber As New List(Of String)
                        Dim cmdGetXY As New SqlClient.SqlCommand()
                        For intRow As Integer = 1 To flxSales.Rows.Count - 1
                            If flxSales.Item(intRow, COL_PARTNO) IsNot Nothing Then
                                Dim strParamName As String = "@SQPart" & CStr(lstPartNumber.Count)
                                lstPartNumber.Add(strParamName)
                                cmdGetXY.Parameters.AddWithValue(strParamName, CStr(flxSales.Item(intRow, COL_PARTNO)))
                            End If
                        Next
                        Dim strSelect As String = "SELECT tblInv.strPartNumber, tblInvCat.bitUseMinMarginPerc, tblInvCat.decMinMarginPerc, tblInvCat.intAlertOnMinMarginPerc " _
                            & "FROM tblInv (NOLOCK) INNER JOIN tblInvCat (NOLOCK) ON tblInv.strCategory = tblInvCat.strCategory " _
                            & "WHERE (tblInv.strPartNumber In ({0}) OR tblInv.strBarCode In ({0}) OR tblInv.strBarCode2 In ({0}))"
                        strSelect = String.Format(strSelect, String.Join(",", lstPartNumber.ToArray))
                        cmdGetXY.CommandText = strSelect
                        cmdGetXY.Connection = cn
                        Using dr As SqlClient.SqlDataReader = cmdGetXY.ExecuteReader

                            While dr.Read
                                ' A part can match more than once, for example through a barcode,
                                ' and Dictionary.Add throws on a duplicate key, so existing keys
                                ' are skipped.
                                If InteropHelper.dicInvSettings.ContainsKey(CStr(dr(0))) = False Then
                                    Dim objInvSetting As New tblInvSettings
                                    objInvSetting.blnUseMarginPerc = CBool(dr(1))
                                    objInvSetting.decMinMarginPerc = CDec(dr(2))
                                    objInvSetting.intInvAlertOnMinMarginPerc = CInt(dr(3))
                                    InteropHelper.dicInvSettings.Add(CStr(dr(0)), objInvSetting)
                                End If
                            End While
                            dr.Close()
                        End Using
                        InteropHelper.IsUsedInvSettings = True
                    End If

                    ' Cached settings are used when present. Otherwise a single query fetches
                    ' them, and if it returns several rows the last one read wins. With no row,
                    ' the check stays off (bln is False) and the alert mode keeps its default
                    ' Alert_User.
                    If InteropHelper.IsUsedInvSettings = True And InteropHelper.dicInvSettings.ContainsKey(strPartNo) Then
                        Dim invSettings As tblInvSettings = InteropHelper.dicInvSettings(strPartNo)

                        bln = invSettings.blnUseMarginPerc
                        dblMurphy = invSettings.decMinMarginPerc
                        intAlertOnMinMarginPerc = CType(invSettings.intInvAlertOnMinMarginPerc, Settings.mEnums.PL_InvAlertOnMinMarginPerc)

                    Else
                        Dim cmd As New SqlClient.SqlCommand("SELECT tblInvCat.bitUseMinMarginPerc, tblInvCat.decMinMarginPerc, tblInvCat.intAlertOnMinMarginPerc " & _
                        "FROM tblInv (NOLOCK) INNER JOIN tblInvCat (NOLOCK) ON tblInv.strCategory = tblInvCat.strCategory " & _
                        "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode)", cn)

                        cmd.Parameters.AddWithValue("@SQPart", strPartNo).SqlDbType = SqlDbType.NVarChar
                        cmd.Parameters.AddWithValue("@SQBarCode", strPartNo).SqlDbType = SqlDbType.NVarChar
                        Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                            While dr.Read
                                bln = CBool(dr(0))
                                dblMurphy = CDec(dr(1))
                                intAlertOnMinMarginPerc = CType(CInt(dr(2)), Settings.mEnums.PL_InvAlertOnMinMarginPerc)

                            End While
                            dr.Close()
                        End Using
                    End If
                    ' A margin below the category minimum is challenged only once per line;
                    ' COL_MARGIN_BELOW_MIN records that it was accepted or approved. Example: a
                    ' minimum of 25 and a line margin of 18.5 trigger the prompt.
                    If bln = True Then
                        If blnBypassMarginAuth = False Then
                            If CDec(flxSales.Item(Row, COL_LINE_MARGIN_PERC)) < dblMurphy Then
                                If CBool(flxSales.Item(Row, COL_MARGIN_BELOW_MIN)) = False Then
                                    ' Alert_User asks Yes or No. No removes any positive discount
                                    ' by re-running the discount handler with margin approval
                                    ' bypassed, then exits without marking the line.
                                    If intAlertOnMinMarginPerc = Settings.mEnums.PL_InvAlertOnMinMarginPerc.Alert_User Then
                                        If MessageBox.Show("Line #" & CStr(Row) & " Item Margin is Below the Minimum Margin Of " & dblMurphy.ToString("##0.00") & "%." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                                            If btnRecord.Tag = "Record" Then
                                                btnRecord.Tag = ""
                                            End If

                                            If flxSales.Item(Row, COL_DISC_PERC) > 0 Then
                                                flxSales.Item(Row, COL_DISC_PERC) = 0D
                                                flxSales.Item(Row, COL_MARGIN_BELOW_MIN) = False
                                                FlxAfterEdit(COL_DISC_PERC, Row, False, False, False, False, False, True)
                                            End If

                                            Exit Function
                                        Else
                                            flxSales.Item(Row, COL_MARGIN_BELOW_MIN) = True
                                        End If
                                    ElseIf intAlertOnMinMarginPerc = Settings.mEnums.PL_InvAlertOnMinMarginPerc.Require_Authorization Then
                                        ' Require_Authorization lists admins and users with
                                        ' category margin approval who are not locked out.
                                        ' Cancelling undoes the discount in the same way as No. A
                                        ' matching password logs the approval and marks the line
                                        ' as accepted.
                                        Dim objAuth As New frmAuthorization(frmAuthorization.AuthType.Sales)
                                        Dim objUsers As clUsers
                                        Dim objUser As cUser
                                        Dim objAuthTrack As clAuthTrack
                                        objAuth.Text = "Margin % " & objAuth.Text

                                        Try
                                            objUsers = New clUsers
                                            For Each objUser In objUsers
                                                If objUser.IsAdmin = True Or (objUser.InvCatMarginApproval = True) Then
                                                    If objUser.IsLockedOut = False Then
                                                        objAuth.lvwUsers.Items.Add(objUser.UserName, 0)
                                                    End If
                                                End If
                                            Next

                                            Do
350:
                                                If objAuth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                                                    If btnRecord.Tag = "Record" Then
                                                        btnRecord.Tag = ""
                                                    End If

                                                    If flxSales.Item(Row, COL_DISC_PERC) > 0 Then
                                                        flxSales.Item(Row, COL_DISC_PERC) = 0D
                                                        flxSales.Item(Row, COL_MARGIN_BELOW_MIN) = False
                                                        FlxAfterEdit(COL_DISC_PERC, Row, False, False, False, False, False, True)
                                                    End If

                                                    Exit Function
                                                End If

                                                If objUsers.Item(objAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(objAuth.txtPassword.Text) = True Then
                                                    Exit Do
                                                Else
                                                    MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                                    objAuth.txtPassword.Clear()
                                                End If
                                            Loop

                                            objAuthTrack = New clAuthTrack
                                            objAuthTrack.DocType = 1
                                            objAuthTrack.Adjust = False
                                            objAuthTrack.AuthUserName = objAuth.lvwUsers.SelectedItems(0).Text
                                            objAuthTrack.UserName = PL_oCurrentUser.UserName
                                            objAuthTrack.ChangeType = 18
                                            If Len(objAuth.cboAuthReason.Text) > 0 Then
                                                objAuthTrack.ReasonCode = objAuth.cboAuthReason.Text
                                            End If
                                            objAuthTrack.PartNumber = CStr(flxSales.Item(Row, COL_PARTNO))
                                            oAuthorizeTracking.Add(objAuthTrack)
                                            flxSales.Item(Row, COL_MARGIN_BELOW_MIN) = True
                                        Catch ex As Exception
                                            ErrorDialog.Show(ex, Me, False)
                                            flxSales.Focus()
                                            If btnRecord.Tag = "Record" Then
                                                btnRecord.Tag = ""
                                            End If
                                            Exit Function
                                        End Try
                                    End If
                                End If 'validate COL_MARGIN_BELOW_MIN
                            End If
                        End If
                    End If


                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    If btnRecord.Tag = "Record" Then
                        btnRecord.Tag = ""
                    End If
                    Exit Function
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

            End If

            ' A tax code edit applies a known code to the line's tax line and recomputes the tax.
            ' An unknown code is put back to the code the tax line holds, and the lookup opens on
            ' the tax code cell. Contract pricing, margin and the margin and discount handlers
            ' then follow.
            If Col = COL_TAX_CODE Then
                blnDTLinesChanged = True

                If oTaxCodes.TaxNotSetup = False Then
                    Dim strLineTaxCode As String
                    strLineTaxCode = CStr(flxSales.Item(Row, COL_TAX_CODE))
                    Dim objTaxLine As Palladium.Common.Tax.clTaxLine
                    objTaxLine = CType(flxSales.Item(Row, COL_TAX_LINE), Palladium.Common.Tax.clTaxLine)
                    If oTaxCodes.CodeExists(strLineTaxCode) = True Then

                        ' Part is a Tax Item

                        If Not CheckIsMTVorOverrideTaxItem(CStr(flxSales.Item(Row, COL_PARTNO))) Then
                            objTaxLine.InputTaxCode = strLineTaxCode
                            If objTaxLine.LineNotValid = False Then
                                Dim Ob As Object = objTaxLine.ReturnTotalTax()
                                Dim d As Decimal = CType(Ob, Decimal)
                                flxSales.Item(Row, COL_TAX_AMT) = d
                            End If
                        Else
                            'If it is a MTV tax item and it is not invoice conversion, then don't execute the price change authority.
                            'Let the item be assumed as IsMTVTaxItem=True itself
                            'Perform the price change authority and change the IsMTVTaxItem to false as the item is not treated as IsMTVTaxItem
                            'On the other hand, if its MTV tax item or override tax item and its invoice conversion, continue with normal process.
                            'Because the price change auth is already done in the conversion screen. Hence bypassed here in SR conversion to invoice screen

                            If blnRecordInProgress = False Or (blnRecordInProgress = True And bitIsAddDelCostLine = True) Then
                                If Not blnIsConvertingDoc _
                                OrElse (blnIsConvertingDoc _
                                And CDec(flxSales.Item(Row, COL_DOC_QTY)) <> CDec(flxSales.Item(Row, COL_REMAINING_QTY))) Then
                                    If blnSalesCycleBilling = False Then
                                        Dim entSalesHelper As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(flxSales.Rows(Row)))
                                        '' method name is not "Calculate MTV", don't change it without knowing
                                        MinimumTaxValueHelper.CalculateMTV(CommonGridPropertyEnum.TaxCode, entSalesHelper, strTaxCode, oTaxCodes, oCustomerExemptions, Nothing, "", False, 0D)
                                        FromEntityToFlxGrid(entSalesHelper, flxSales.Rows(Row))
                                    End If
                                End If
                            End If
                        End If


                    Else

                        ' Tax item entered not exists, run item look-up.
                        flxSales.Item(Row, COL_TAX_CODE) = objTaxLine.ReadTaxCode
                        ' The lookup opens for the tax code cell so that the user can pick an
                        ' existing code.
                        Dim ev As New RowColEventArgs(Row, COL_TAX_CODE)
                        flxSales_CellButtonClick(Nothing, ev)

                    End If
                End If


                ' Cater for the calculation of the line and the line contract pricing here.
                If blnBypassContractPricing = False Then
                    CalcContractPricing(False)
                End If
                flxSales.Item(Row, COL_LINE_MARGIN_PERC) = GetLineMarginPercentage(Row, "", 0)

                '... And then change the appropriate flxA fields.
                FlxAfterEdit(COL_LINE_MARGIN_PERC, Row)
                FlxAfterEdit(COL_DISC_PERC, Row)

            End If

            ' Editing the line total back-calculates the unit price: the total's sign is first
            ' matched to the quantity, then the total is divided by it. Example: 100 over 3 gives
            ' 33.3333 after rounding to four places. If that differs from the current price,
            ' approval is needed as for price edits. The derived price and a zero discount are
            ' written, while the typed total stays as entered.
            If Col = COL_TOT_EXCL Then

                blnDTLinesChanged = True
                Dim decTotQty As Decimal = 0

                If CInt(flxSales.Item(Row, COL_TYPE)) = 1 Or CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then
                    decTotQty = CDec(flxSales.Item(Row, COL_QTY))
                Else
                    decTotQty = CDec(flxSales.Item(Row, COL_DOC_QTY))
                End If

                If (decTotQty > 0 And CDec(flxSales.Item(Row, COL_TOT_EXCL)) < 0) Then
                    flxSales.Item(Row, COL_TOT_EXCL) = CDec(flxSales.Item(Row, COL_TOT_EXCL)) * -1
                ElseIf (decTotQty < 0 And CDec(flxSales.Item(Row, COL_TOT_EXCL)) > 0) Then
                    flxSales.Item(Row, COL_TOT_EXCL) = CDec(flxSales.Item(Row, COL_TOT_EXCL)) * -1
                End If

                ' A zero quantity makes this division throw, and the outer Catch then shows the
                ' error and clears the row.
                Dim decUnitCost As Decimal = CDec(flxSales.Item(Row, COL_TOT_EXCL)) / decTotQty

                If CDec(flxSales.Item(Row, COL_SEL_PRICE)) <> Math.Round(decUnitCost, 4) Then
                    If Not PL_oCurrentUser.IsAdmin And Not PL_oCurrentUser.ARPriceChangeAllowed And (chkRepair.Checked = False) _
                       Or (Not PL_oCurrentUser.IsAdmin And Not PL_oCurrentUser.ARPriceChangeAllowed And chkRepair.Checked = True And _
                       CDec(flxSales.Item(Row, COL_SEL_PRICE)) <> 0) Then

                        Dim objAuth As New frmAuthorization(frmAuthorization.AuthType.Sales)
                        Dim objUsers As clUsers
                        Dim objUser As cUser
                        Dim objAuthTrack As clAuthTrack
                        objAuth.Text = "Amount " & objAuth.Text

                        Try
                            objUsers = New clUsers
                            For Each objUser In objUsers
                                If objUser.IsAdmin = True Or (objUser.ARPriceChangeAllowed = True) Then
                                    If objUser.IsLockedOut = False Then objAuth.lvwUsers.Items.Add(objUser.UserName, 0)
                                End If
                            Next

                            Do
400:
                                ' Cancelling restores the backup price and re-runs the price
                                ' handler, which rebuilds the total from that price and so
                                ' discards the typed total.
                                If objAuth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                                    flxSales.Item(Row, COL_SEL_PRICE) = CDec(flxSales.Item(Row, COL_SEL_PRICE_BACKUP))
                                    FlxAfterEdit(COL_SEL_PRICE, Row)
                                    Exit Function
                                End If

                                If objUsers.Item(objAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(objAuth.txtPassword.Text) Then
                                    Exit Do
                                Else
                                    MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    objAuth.txtPassword.Clear()
                                End If
                            Loop


                            objAuthTrack = New clAuthTrack
                            objAuthTrack.DocType = 1
                            objAuthTrack.Adjust = False
                            objAuthTrack.AuthUserName = objAuth.lvwUsers.SelectedItems(0).Text
                            objAuthTrack.UserName = PL_oCurrentUser.UserName
                            objAuthTrack.ChangeType = 3
                            If Len(objAuth.cboAuthReason.Text) > 0 Then
                                objAuthTrack.ReasonCode = objAuth.cboAuthReason.Text
                            End If
                            objAuthTrack.PartNumber = CStr(flxSales.Item(Row, COL_PARTNO))
                            oAuthorizeTracking.Add(objAuthTrack)

                            ' The approved derived price becomes the backup, so the matching price
                            ' write below raises no further approval.
                            flxSales.Item(Row, COL_SEL_PRICE_BACKUP) = Math.Round(decUnitCost, 4)

                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)
                            flxSales.Focus()
                            Exit Function
                        End Try

                    End If
                End If

                flxSales.Item(Row, COL_SEL_PRICE) = Math.Round(decUnitCost, 4)
                flxSales.Item(Row, COL_DISC_PERC) = 0D
                flxSales.Item(Row, COL_DISC_AMT) = 0D
                If oTaxCodes.TaxNotSetup = False Then
                    Dim objTaxLine As Palladium.Common.Tax.clTaxLine

                    Try
                        objTaxLine = CType(flxSales.Item(Row, COL_TAX_LINE), Palladium.Common.Tax.clTaxLine)
                        objTaxLine.InputLineAmount() = CType(flxSales.Item(Row, COL_TOT_EXCL), Decimal)
                        objTaxLine.InputTaxCode = CStr(flxSales.Item(Row, COL_TAX_CODE))

                        If objTaxLine.LineNotValid = False Then
                            Dim Ob As Object = objTaxLine.ReturnTotalTax()
                            Dim d As Decimal = CType(Ob, Decimal)
                            flxSales.Item(Row, COL_TAX_AMT) = d
                        End If

                    Catch ex As Exception
                        Throw ex
                    End Try
                End If

            End If

            ' A stock quantity edit mirrors the quantity branch with the roles swapped. Zero
            ' becomes 1, and negatives on sales orders and quotes are flipped for types 1 and 11.
            ' Every type except 1 copies the stock quantity into the selling quantity, while type
            ' 1 keeps its selling quantity.
            If Col = COL_DOC_QTY Then
                SetDecimal(Row)
                If CDec(flxSales.Item(Row, COL_DOC_QTY)) = 0 Then
                    flxSales.Item(Row, COL_DOC_QTY) = 1D
                    If btnRecord.Tag = "Record" Then
                        btnRecord.Tag = ""
                    End If
                    MessageBox.Show("Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                flxSales.Item(Row, COL_DOC_QTY) = Math.Round(CDec(flxSales.Item(Row, COL_DOC_QTY)), intDecPlaces)
                If TransactionType <> 0 And TransactionType <> SalesType.CreditNote And CDec(flxSales.Item(Row, COL_DOC_QTY)) < 0 Then
                    If blnCreditRequestActive = False And TransactionType = SalesType.SalesOrder Or TransactionType = SalesType.Quote Then
                        If CInt(flxSales.Item(Row, COL_TYPE)) = 1 Then
                            flxSales.Item(Row, COL_DOC_QTY) = CDec(flxSales.Item(Row, COL_DOC_QTY)) * -1
                            If btnRecord.Tag = "Record" Then
                                btnRecord.Tag = ""
                            End If
                            MessageBox.Show("Stock Quantity Cannot Be Negative for Inventory Items on Non-Invoice Documents. Only Negative Service Items Are Allowable. This Function is Only Available Using the Credit Request Feature.  This Can be Activated in The Control Panel, Under The Options Section.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ElseIf CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then
                            flxSales.Item(Row, COL_DOC_QTY) = CDec(flxSales.Item(Row, COL_DOC_QTY)) * -1
                            If btnRecord.Tag = "Record" Then
                                btnRecord.Tag = ""
                            End If
                            MessageBox.Show("Stock Quantity Cannot Be Negative for Buyout Items on Non-Invoice Documents. Only Negative Service Items Are Allowable. This Function is Only Available Using the Credit Request Feature.  This Can be Activated in The Control Panel, Under The Options Section.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    End If
                End If

                If CInt(flxSales.Item(Row, COL_TYPE)) <> 1 Then
                    flxSales.Item(Row, COL_QTY) = flxSales.Item(Row, COL_DOC_QTY)
                End If

                ' On invoices and credit notes, the selling quantity's sign is forced to match the
                ' stock quantity, so selling 2 against a stock quantity of -24 becomes -2.
                If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                    If CDec(flxSales.Item(Row, COL_QTY)) > 0 And CDec(flxSales.Item(Row, COL_DOC_QTY)) < 0 Then
                        flxSales.Item(Row, COL_QTY) = CDec(flxSales.Item(Row, COL_QTY)) * -1
                    ElseIf CDec(flxSales.Item(Row, COL_QTY)) < 0 And CDec(flxSales.Item(Row, COL_DOC_QTY)) > 0 Then
                        flxSales.Item(Row, COL_QTY) = CDec(flxSales.Item(Row, COL_QTY)) * -1
                    End If
                End If

                flxSales.Item(Row, COL_QTY) = Math.Round(flxSales.Item(Row, COL_QTY), intDecPlaces)

                Dim decQty As Decimal = 0
                If CInt(flxSales.Item(Row, COL_TYPE)) = 1 Or CInt(flxSales.Item(Row, COL_TYPE)) = 11 Then
                    decQty = CDec(flxSales.Item(Row, COL_QTY))
                Else
                    decQty = CDec(flxSales.Item(Row, COL_DOC_QTY))
                End If

                Dim decUnitPrice As Decimal = CDec(flxSales.Item(Row, COL_SEL_PRICE))
                Dim decDiscAmt As Decimal = 0
                Dim decSubTotal As Decimal = 0
                decSubTotal = Math.Round(decUnitPrice * decQty, 2)

                If CDec(flxSales.Item(Row, COL_DISC_PERC)) >= 100 Then
                    flxSales.Item(Row, COL_DISC_PERC) = 100D
                    decDiscAmt = decSubTotal * -1
                ElseIf CDec(flxSales.Item(Row, COL_DISC_PERC)) < 0 Then
                    flxSales.Item(Row, COL_DISC_PERC) = 0D
                    decDiscAmt = 0
                Else
                    decDiscAmt = Math.Round(decSubTotal * (CDec(flxSales.Item(Row, COL_DISC_PERC)) / 100), 2) * -1
                End If
                flxSales.Item(Row, COL_DISC_AMT) = decDiscAmt
                decUnitPrice = Math.Round((decUnitPrice * decQty) + decDiscAmt, 2)
                flxSales.Item(Row, COL_TOT_EXCL) = decUnitPrice

                If oTaxCodes.TaxNotSetup = False Then
                    Try
                        Dim objTaxLine As Palladium.Common.Tax.clTaxLine
                        objTaxLine = CType(flxSales.Item(Row, COL_TAX_LINE), Palladium.Common.Tax.clTaxLine)
                        objTaxLine.InputLineAmount = CType(flxSales.Item(Row, COL_TOT_EXCL), Decimal)
                        objTaxLine.InputTaxCode = CStr(flxSales.Item(Row, COL_TAX_CODE))

                        If objTaxLine.LineNotValid = False Then
                            flxSales.Item(Row, COL_TAX_AMT) = objTaxLine.ReturnTotalTax()
                        End If
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If
            End If

            ' The backup unit is cut to 15 characters, like the unit itself.
            If Col = COL_UNIT_BACKUP Then
                If Len(CStr(flxSales.Item(Row, COL_UNIT_BACKUP))) > 15 Then
                    flxSales.Item(Row, COL_UNIT_BACKUP) = Mid(CStr(flxSales.Item(Row, COL_UNIT_BACKUP)), 1, 15)
                End If
            End If

            If Col = COL_SALES_PERSON Then
                ' Approval is asked unless the user is both an admin and allowed to approve sales
                ' person changes, and only on rows whose column 0 holds a value.
                If (PL_oCurrentUser.ARSalesPersonChangeApproval = False Or PL_oCurrentUser.IsAdmin = False) And Len(CStr(flxSales.Item(Row, 0))) > 0 Then
                    Dim objAuth As New frmAuthorization(frmAuthorization.AuthType.Sales)
                    Dim objUsers As clUsers
                    Dim objUser As cUser
                    Dim objAuthTrack As clAuthTrack
                    objAuth.Text = "Sales Person Change " & objAuth.Text

                    Try
                        objUsers = New clUsers
                        For Each objUser In objUsers
                            If objUser.IsAdmin = True Or (objUser.ARSalesPersonChangeApproval = True) Then
                                If objUser.IsLockedOut = False Then
                                    objAuth.lvwUsers.Items.Add(objUser.UserName, 0)
                                End If
                            End If
                        Next

                        strUsername = ""
                        Do
650:
                            If objAuth.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                                flxSales.Item(Row, COL_SALES_PERSON) = flxSales.Item(Row, COL_SALES_PERSON_BACKUP)
                                objAuth.Dispose()
                                Exit Function
                            End If

                            If strUsername.Length > 0 Then
                                Exit Do
                            End If

                            ' SelectedItems.Count is checked first, so an empty selection counts
                            ' as a password failure rather than an error. The Finally disposes the
                            ' dialog on every exit.
                            If objAuth.lvwUsers.SelectedItems.Count > 0 AndAlso objUsers.Item(objAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(objAuth.txtPassword.Text) = True Then
                                strUsername = objAuth.lvwUsers.SelectedItems(0).Text
                                Exit Do
                            Else
                                MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                objAuth.txtPassword.Clear()
                            End If
                        Loop

699:
                        ' The approver is logged with Adjust taken from blnAdjustingInv on
                        ' invoices and credit notes and from blnAdjusting otherwise. Unlike the
                        ' price approvals, no part number is recorded.
                        objAuthTrack = New clAuthTrack
                        objAuthTrack.DocType = 1
                        If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                            objAuthTrack.Adjust = blnAdjustingInv
                        Else
                            objAuthTrack.Adjust = blnAdjusting
                        End If
                        objAuthTrack.AuthUserName = strUsername
                        objAuthTrack.UserName = PL_oCurrentUser.UserName
                        objAuthTrack.ChangeType = 16
                        If Len(objAuth.cboAuthReason.Text) > 0 Then
                            objAuthTrack.ReasonCode = objAuth.cboAuthReason.Text
                        End If
                        oAuthorizeTracking.Add(objAuthTrack)

                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        flxSales.Focus()
                        Exit Function
                    Finally
                        objAuth.Dispose()
                    End Try
                End If

                ' Choosing the "-- None --" entry stores an empty sales person.
                If CStr(flxSales.Item(Row, COL_SALES_PERSON)).Contains("-- None --") Then
                    flxSales.Item(Row, COL_SALES_PERSON) = ""
                End If
            End If

            ' An edit of column 86 discards the row's serial assignments and marks them Unassigned
            ' before RefreshSerialNumbers rebuilds them.
            If Col = 86 Then
                flxSales.Rows(Row).UserData = Nothing
                flxSales.Item(Row, COL_SERIAL_NUMBER_BACKUP) = "Unassigned"
                RefreshSerialNumbers(Row)
            End If

        Catch ex As Exception
            ' Errors from any branch clear the "Record" tag, show the error and wipe the whole
            ' row, not only the edited cell.
            If btnRecord.Tag = "Record" Then
                btnRecord.Tag = ""
            End If
            ErrorDialog.Show(ex, Me, False)
            flxSales.Rows(Row).Clear(ClearFlags.Content)
            flxSales.Select(Row, COL_PARTNO, True)
            Exit Function
        End Try

        ' Unless contract pricing is bypassed, the grid is left with its trailing new row after
        ' every edit that did not exit early.
        If blnBypassContractPricing = False Then
            ValidateGridAddNewIfNeeded(False, False, False, False)
        End If

        ' blnBuyoutItem is set only by a part lookup that loaded a buyout item. With PL_POSAIBC
        ' set, the buyout cost editor then opens at once.
        If blnBuyoutItem And PL_POSAIBC Then
            btnEditBuyoutCost.Enabled = True
            btnEditBuyoutCost.PerformClick()
        End If

    End Function
End Class
End Namespace
