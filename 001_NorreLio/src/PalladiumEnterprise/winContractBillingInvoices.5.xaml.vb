' Turns the items chosen in an inventory picker dialog into filled rows of the invoice line grid.
' InsertRowsIntoGrid opens the picker in the mode set by the user's sales entry setting. For each
' picked code it looks up the inventory record under the customer's price list, the cost method
' settings and category security. It then writes units, price, buyout cost, weights, locations,
' matrix discount, amount and a tax line object into a target row. Rows are chosen and appended
' through the blnIsInserted flag of the grid's ObservableCollection, and form fields such as cn,
' strAutoSearch and strDefaultInvLocation carry state between items and between calls.
Imports System.Collections.ObjectModel
Imports System.Data.SqlClient
Imports DevExpress.Xpf.Editors
Imports Palladium.Common.Enums
Imports Palladium.Entities
Imports Palladium.ViewModels.HelperClasses
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

#Region "Insert Rows Into Grid"
    ''' <summary>
    ''' Takes no arguments: it reads form state (customer number, price list, tax codes, cost
    ''' settings, document date) and writes to the focused grid row and the rows after it. Within a
    ''' row the steps run in order (units, price, cost, weights, quantities, discount, amount, tax),
    ''' and later steps read cells that earlier steps set.
    ''' </summary>
    Private Sub InsertRowsIntoGrid()
        ' Set only when a picked code is found in inventory. Len of an unset String is 0 in Visual
        ' Basic, so the focus moves at the end are skipped when no code was found.
        Dim strTempPartNumber As String
        ' With no customer number the picker is not opened and no row changes.
        If Len(Me.txtCustomerNumber.Text) = 0 Then Exit Sub
        ' Holds the absolute sell-from-stock factor that is added to the weight and volumetric
        ' totals.
        Dim decMinQtyWeightandVolumetric As Decimal = 0

        ' Any exception not handled inside the item loop ends here and is shown in the error dialog.
        Dim oInvPicker As frmInvPickerNew = Nothing
        Try
            '' Call in the Invoice Picker
            ' Entry modes beyond 0 to 2 open the combined item, service and journal picker.
            Select Case PL_UserSettings.SalesEntryMode
                Case PL_PurchSalesModeType.Items '0
                    oInvPicker = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Item, "", strAutoSearch, True,
                                                                  Me.strCustomerPricelist, "", False, False, "", False, "")
                Case PL_PurchSalesModeType.Service '1
                    oInvPicker = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Service, "", strAutoSearch, True,
                                                     Me.strCustomerPricelist, "", False, False, "", False, "")
                Case PL_PurchSalesModeType.Journal '2
                    oInvPicker = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.Journal, "", strAutoSearch, True,
                                                                Me.strCustomerPricelist, "", False, False, "", False, "")
                Case Else '3
                    oInvPicker = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemServiceAndJournal, "", strAutoSearch,
                                                               True,
                                                               Me.strCustomerPricelist, "", False, False, "", False, "")
            End Select

            ' Cleared after the constructor has taken it, so a search text is used for one
            ' opening; a code that is not found below puts it back for the next call.
            strAutoSearch = "" ' set this variable empty, it restricts opening the form again
            oInvPicker.ShowList = True
            ' If the focused row is still blank, text typed into its open text editor is cleared
            ' and committed before the dialog opens, so partial input does not stay in the cell.
            If CBool(Me.dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("blnIsInserted"))) = False Then
                Dim item As TextEdit = TryCast(Me.tableView1.ActiveEditor, TextEdit)
                If item IsNot Nothing Then
                    item.Text = String.Empty
                    tableView1.CommitEditing()
                End If
            End If

            ' The picker is a Windows Forms dialog, hence DialogResult from System.Windows.Forms;
            ' any other result takes the Else branch at the end.
            If oInvPicker.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' Replaced by the picked item's quantity once its code is found.
                Dim decQty As Decimal = 1
                ' intGridRow is the row the current item is written into and moves on by one after
                ' each written item. intFirstGridRow keeps the start, so the first item goes to
                ' the focused row even when that row is already marked inserted.
                Dim intGridRow As Integer = tableView1.FocusedRowHandle
                Dim intFirstGridRow As Integer = intGridRow

                ' Items are handled in the order of SelectedItems, each giving an ItemCode and a
                ' Quantity.
                For Each item As frmInvPickerNew.SelectedItem In oInvPicker.SelectedItems

                    ' Filled from the current user's default location when empty; in Visual Basic
                    ' a String compared with = Nothing is also True for "". The value becomes
                    ' @SQLocName for location-level moving averages.
                    If strDefaultInvLocation = Nothing Then
                        strDefaultInvLocation = PL_oCurrentUser.DefaultInvLocation
                    End If
                    ' A row not yet marked inserted is filled in place. A blank row is appended
                    ' only when the last source row is already filled, so the next picked item has
                    ' a row to land on. Focus is then put back on the target row.
                    ' A later item whose target row is already inserted goes to a blank row at the end.
                    If intGridRow <> intFirstGridRow AndAlso CBool(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("blnIsInserted"))) Then
                        Dim oTargetItems As ObservableCollection(Of TestObject) = CType(Me.dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                        If oTargetItems(oTargetItems.Count - 1).blnIsInserted Then Me.tableView1.AddNewRow()
                        ' Converts the last list position into the grid row handle that the cell
                        ' setters below take.
                        intGridRow = Me.dgDocItems.GetRowHandleByListIndex(oTargetItems.Count - 1)
                        tableView1.FocusedRowHandle = intGridRow
                    End If
                    If Not CBool(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("blnIsInserted"))) Then
                        Dim oLineItems As ObservableCollection(Of TestObject) = CType(Me.dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                        If oLineItems IsNot Nothing AndAlso oLineItems.Count > 0 AndAlso
                           oLineItems(oLineItems.Count - 1).blnIsInserted Then
                            Me.tableView1.AddNewRow()
                            tableView1.FocusedRowHandle = intGridRow
                        End If
                    End If
                    Try

                        ' Set before the code is checked, so even a code that later proves missing
                        ' marks the lines as changed.
                        blnDTLinesChanged = True
                        Dim strPartNumber As String = item.ItemCode
                        ' An empty code ends the whole method after ValidateGridAddNewIfNeeded,
                        ' not just this item. The Finally blocks still close cn and dispose the
                        ' picker, and picked items after it are not written.
                        If Len(strPartNumber) = 0 Then
                            ValidateGridAddNewIfNeeded(False, False)
                            Exit Sub
                        End If

                        ' cn is a form-level connection. It is opened here for each item and
                        ' closed in that item's Finally, so it is open for every query in between.
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' ISNULL turns a null cost into 0. When no row matches, ExecuteScalar
                        ' gives Nothing, which Visual Basic converts to 0 on assignment to
                        ' Decimal. The value is used only for type 11 lines at the buyout cost
                        ' step.
                        Dim responseF As New SqlCommand("SELECT ISNULL(decStandardCost,0) FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
                        responseF.Parameters.AddWithValue("@SQPartNumber", strPartNumber)

                        Dim decStdCost As Decimal = responseF.ExecuteScalar

                        ' The reader below reads columns by position, so the SELECT order is
                        ' fixed: 0 description, 2 type, 5 part number, 12 available sum, 13
                        ' show-zero-price flag, 14 sell unit, 15 sell stock unit, 16
                        ' sell-from-stock factor, 18 GPCalc, 24 unit of measure, 25 mass, 26
                        ' volumetric weight, 29 autobuild flag, 30 same-location flag, 31 to 35
                        ' autobuild cost sums. Adding or moving a column shifts every ordinal
                        ' after it.
                        Dim oCmd As New SqlCommand
                        ' GPCalc is the unit cost for non-autobuild lines. Type 4 takes standard
                        ' cost; otherwise @SQGPCalcLPP 0 gives last purchase price, 1 standard
                        ' cost, 2 the larger of last purchase price and moving average, and 3 the
                        ' moving average unless it is 0. Other values give last purchase price.
                        ' The moving average is value over on-hand at @SQLocName for level 0,
                        ' summed value over summed on-hand for level 1, and 0 when on-hand is 0;
                        ' other levels give last purchase price. Example: last price 10 and
                        ' average 12 give 12 in modes 2 and 3.
                        Dim strQuery As String = ""

                        ' For autobuild items, columns 31 to 35 sum over the item's BOM rows the
                        ' components' last purchase price, standard cost, moving average at
                        ' location 'DEFAULT', moving average at each BOM row's location, and
                        ' moving average over all locations; they are 0 for other items. The WHERE
                        ' clause matches the code against the part number or either barcode and
                        ' skips inactive items.
                        oCmd.Connection = cn

                        'Find the item in the database
                        strQuery = "SELECT tblInv.strDesc, tblInv.strStockUnit, tblInv.intType, tblInv.bitAllowPriceChg, tblInvPrice.decSelling," & _
                                    " tblInv.strPartNumber,tblInv.strField1,tblInv.strField2,tblInv.strField3,tblInv.strField4,tblInv.strField5,tblInv.strField6," & _
                                    "tblInv.decSumAvail,ISNULL(tblPricelists.bitShowZeroSellingPrice, 0) AS bitShowZeroSellingPrice, tblInv.strSellUnit," & _
                                    " tblInv.strSellStockUnit, tblInv.decSellFromStock, tblInv.bitInvSerialType, " & _
                                    "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE " & _
                                    "CASE @SQGPCalcLPP " & _
                                    "WHEN 0 THEN tblInv.decLastPPUnit " & _
                                    "WHEN 1 THEN tblInv.decStandardCost " & _
                                    "WHEN 2 THEN " & _
                                    "CASE @SQGPCalcInvLevel " & _
                                    "WHEN 0 THEN " & _
                                    "CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) THEN " & _
                                    "tblInv.decLastPPUnit " & _
                                    "ELSE " & _
                                    "CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) THEN " & _
                                    "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " & _
                                    "ELSE " & _
                                    "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 THEN " & _
                                    "tblInv.decLastPPUnit " & _
                                    "ELSE " & _
                                    "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " & _
                                    "END " & _
                                    "END " & _
                                    "END " & _
                                    "WHEN 1 THEN " & _
                                    "CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN " & _
                                    "tblInv.decLastPPUnit " & _
                                    "ELSE " & _
                                    "CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN " & _
                                    "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " & _
                                    "ELSE " & _
                                    "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN " & _
                                    "tblInv.decLastPPUnit " & _
                                    "ELSE " & _
                                    "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " & _
                                    "END " & _
                                    "END " & _
                                    "END " & _
                                    "ELSE " & _
                                    "tblInv.decLastPPUnit " & _
                                    "END " & _
                                    "WHEN 3 THEN " & _
                                    "CASE @SQGPCalcInvLevel " & _
                                    "WHEN 0 THEN " & _
                                    "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) = 0 THEN " & _
                                    "tblInv.decLastPPUnit " & _
                                    "ELSE " & _
                                    "ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) " & _
                                    "END " & _
                                    "WHEN 1 THEN " & _
                                    "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN " & _
                                    "tblInv.decLastPPUnit " & _
                                    "ELSE " & _
                                    "ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) " & _
                                    "END " & _
                                    "ELSE " & _
                                    "tblInv.decLastPPUnit " & _
                                    "END " & _
                                    "ELSE " & _
                                    "tblInv.decLastPPUnit " & _
                                    "END " & _
                                    "END AS GPCalc," & _
                                   " tblInv.decDefSaleQty, tblInv.bitVoucherEnabled, ISNULL(tblInv.strVoucherCode, '') AS strVoucherCode," & _
                                   " tblInv.strDimProCode, tblInv.strExtendedDesc, tblInv.strUnitOfMeasure, tblInv.decMass, tblInv.decVolumetricWeight," & _
                                   " ISNULL((SELECT COUNT(tblInvUpsell.strPartItemNumber) FROM tblInvUpsell WHERE tblInvUpsell.strPartNumber = tblInv.strPartNumber),0), " & _
                                   "ISNULL(tblInvSerialTypes.bitDimensionExist,0), " & _
                                   "  tblInv.bitAutoBuild, tblInv.bitAutoBuildSameLoc, " & _
                                    "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 " & _
                                    "ELSE ISNULL((SELECT SUM(INV.decLastPPUnit ) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) " & _
                                    "END AS decAutoBuildLRC, " & _
                                    "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 " & _
                                    "ELSE ISNULL((SELECT SUM(INV.decStandardCost) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) " & _
                                    "END AS decAutoBuildSC, " & _
                                    "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 " & _
                                    "ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber" & _
                                    " INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = 'DEFAULT'),0) " & _
                                    "END AS bitAutoBuildMALocDef, " & _
                                    "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 " & _
                                    "ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName " & _
                                    "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) " & _
                                    "END AS decAutoBuildMALocation, " & _
                                    "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 " & _
                                    "ELSE ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                    "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) " & _
                                    "END AS bitAutoBuildMAMain" & _
                                   " FROM tblInv LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber AND tblInvPrice.strPricelist = @SQPricelist" & _
                                   " LEFT OUTER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist" & _
                                   " LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" & _
                                   " WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode)" & _
                                   " AND tblInv.bitInactive = 0 "


                        'Check user pass codes in system
                        If MainForm.blnBPToolsMode = False Then
                            ' Applied when MainForm.blnBPToolsMode is False: the item's category
                            ' must have no tblInvCatSec rows, or a row for the current user. Type
                            ' 5 items pass regardless of category.
                            strQuery = strQuery & " AND (tblInv.strCategory IN (" & _
                                                "SELECT tblInvCat.strCategory FROM tblInvCat LEFT JOIN tblInvCatSec" & _
                                                                            " ON tblInvCat.strCategory = tblInvCatSec.strCategory " & _
                                                                            "WHERE ISNULL((SELECT COUNT(tblInvCatSec.strCategory)" & _
                                                                            " FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) = 0" & _
                                                                            " OR (ISNULL((SELECT COUNT(tblInvCatSec.strCategory)" & _
                                                                            " FROM tblInvCatSec WHERE tblInvCatSec.strCategory = tblInvCat.strCategory), 0) > 0" & _
                                                                            " AND tblInvCatSec.strUserName = @SQUserName)" & _
                                                ")" & _
                                                " OR tblInv.intType = 5" & _
                                                ")"
                            ' The parameter is added only together with the clause that uses it.
                            oCmd.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

                        End If
                        'end of check user pass codes in system

                        oCmd.CommandText = strQuery

                        ' The picked code is sent as both @SQPart and @SQBarCode, so a code equal
                        ' to either barcode finds the same record; if several rows match, only the
                        ' first one read is used.
                        oCmd.Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar
                        oCmd.Parameters.AddWithValue("@SQBarCode", strPartNumber).SqlDbType = SqlDbType.NVarChar
                        oCmd.Parameters.AddWithValue("@SQPricelist", strCustomerPricelist).SqlDbType = SqlDbType.NVarChar
                        ' These two settings choose the GPCalc branch in SQL, and the same two
                        ' settings choose the autobuild branch in code further down, so both
                        ' places must stay in step.
                        oCmd.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel).SqlDbType = SqlDbType.Int
                        oCmd.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP).SqlDbType = SqlDbType.Int
                        oCmd.Parameters.AddWithValue("@SQLocName", strDefaultInvLocation).SqlDbType = SqlDbType.NVarChar

                        'Find the price per date of document
                        Dim decSellPrice As Nullable(Of Decimal) = Nothing

                        ' A failure in the date-based price lookup is passed on to the item error
                        ' handler below.
                        Try
                            ' Price for the document date under the customer's price list; Nothing
                            ' means no price was found, and the line then gets 0.
                            decSellPrice = GetPricebyDocDate(strPartNumber, Me.dtpCreateDate.DateTime, Me.strCustomerPricelist)
                        Catch
                            decSellPrice = Nothing
                            Throw
                        End Try

                        Using reader As SqlDataReader = oCmd.ExecuteReader
                            If reader.HasRows Then


                                ' blnNewLine is True while this row is being filled and is set
                                ' back to False once its fields are written.
                                blnNewLine = True

                                reader.Read()

                                ' Writes the part number returned by the database, so a matched
                                ' barcode is replaced by the real part number in the row.
                                Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strNumbers"), CStr(reader(5)))

                                ' When another column has focus, its open text editor, if it is a
                                ' TextEdit, is given the same part number text.
                                If tableView1.FocusedColumn.FieldName <> "strNumbers" Then
                                    Dim item1 As TextEdit = TryCast(Me.tableView1.ActiveEditor, TextEdit)
                                    If item1 IsNot Nothing Then item1.Text = CStr(reader(5))
                                End If


                                Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strDescription"), CStr(reader(0)))
                                blnGridEntered = True 'true to enable the validate item row on the tableview column
                                ' The picker's quantity replaces the default 1 and is also copied
                                ' to decQuantityUpsell.
                                decQty = item.Quantity
                                decQuantityUpsell = decQty
                                '
                                Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strQty"), Math.Round(decQty, 2))

                                ' Non-empty from here on, which enables the focus moves after the
                                ' loop.
                                strTempPartNumber = CStr(reader(5))

                                tableView1.FocusedColumn = dgDocItems.Columns("strDescription")


                                ' Type 5 lines show unit "Each"; other types show the sell unit
                                ' from column 14.
                                If CInt(reader(2)) = 5 Then
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strUnit"), "Each")
                                Else
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strUnit"), CStr(reader(14)))
                                End If

                                ' Only type 1 takes the sell-from-stock factor from column 16 as
                                ' its stock quantity; other types use 1.
                                If CInt(reader(2)) <> 1 Then
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strStockQty"), 1D)
                                Else
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strStockQty"), CDec(reader(16)))
                                End If
                                Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strSellStockUnit"), CStr(reader(15)))
                                Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strInvType"), CInt(reader(2))) 'put the inventory type in the cell location -- ie. journal service etc.

                                If decSellPrice IsNot Nothing Then 'if a price was found
                                    ' zero the price when nothing is available and the pricelist is set to show a zero selling price
                                    If CBool(reader(13)) And CDec(reader(12)) <= 0 Then
                                        Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strPrice"), Math.Round(CDec(0), 2))
                                    Else
                                        ' The price cell holds formatted text with group
                                        ' separators, e.g. 1234.5 becomes "1,234.50". It is
                                        ' converted back with CDec on the next line and at the
                                        ' amount step.
                                        Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strPrice"), Math.Round(decSellPrice.Value, 2).ToString("#,##0.00"))
                                    End If
                                Else
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strPrice"), Math.Round(CDec(0), 2))
                                End If

                                ' The amount starts as the unit price and is recomputed from
                                ' quantity and discount further down.
                                Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strAmount"), CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strPrice"))))

                                Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strDiscount"), Math.Round(CDec(0), 2))

                                ' Type 11 takes the standard cost from the first query. Other
                                ' types take GPCalc, except autobuild items, whose cost is built
                                ' from the component sums by the same rules GPCalc uses.
                                If CInt(reader(2)) = 11 Then
                                    Me.dgDocItems.SetCellValue(intGridRow, "decBuyoutCost", decStdCost)
                                Else
                                    Dim decBuyoutCost As Decimal = 0
                                    If CBool(reader(29)) = False Then  'Is Autobuild Returns a BIT
                                        decBuyoutCost = CDec(reader(18)) ' 18: GPCalc
                                    Else
                                        ' On the component sums: type 4 takes their standard cost,
                                        ' mode 0 their last purchase price, mode 1 their standard
                                        ' cost, mode 2 the larger of last purchase price and
                                        ' moving average, mode 3 the moving average unless it is
                                        ' 0, and other modes their last purchase price.
                                        Select Case CInt(reader(2))
                                            Case 4
                                                decBuyoutCost = CDec(reader(32)) ' Auto Build standard cost
                                            Case Else
                                                Select Case GPCalcLPP
                                                    Case PL_GPCalcLPP.UsePurchPricePerUnit '0
                                                        decBuyoutCost = CDec(reader(31)) ' Auto Build last purchase price
                                                    Case PL_GPCalcLPP.UseStandardCost    '1
                                                        decBuyoutCost = CDec(reader(32)) ' Auto Build standard cost
                                                    Case PL_GPCalcLPP.UseMovingAverage    '2
                                                        Select Case GPCalcInvLevel
                                                            Case PL_GPCalcInvLevel.Location     '0
                                                                ' At location level, the same-location flag (column
                                                                ' 30) selects the moving average at each BOM row's
                                                                ' location (34) instead of the one at 'DEFAULT'
                                                                ' (33). Example: a last price sum of 40 with an
                                                                ' average of 35 gives 40, and an average of 0 also
                                                                ' gives 40.
                                                                If CBool(reader(30)) = False Then
                                                                    If CDec(reader(31)) > CDec(reader(33)) Then ' moving average at default location
                                                                        decBuyoutCost = CDec(reader(31)) 'PP Unit
                                                                    ElseIf CDec(reader(31)) < CDec(reader(33)) Then
                                                                        decBuyoutCost = CDec(reader(33))
                                                                    Else
                                                                        If CDec(reader(33)) = 0 Then
                                                                            decBuyoutCost = CDec(reader(31))  'pp
                                                                        Else
                                                                            decBuyoutCost = CDec(reader(33))
                                                                        End If
                                                                    End If
                                                                Else
                                                                    If CDec(reader(31)) > CDec(reader(34)) Then ' moving average at component location
                                                                        decBuyoutCost = CDec(reader(31)) 'PP Unit
                                                                    ElseIf CDec(reader(31)) < CDec(reader(34)) Then
                                                                        decBuyoutCost = CDec(reader(34))
                                                                    Else
                                                                        If CDec(reader(34)) = 0 Then
                                                                            decBuyoutCost = CDec(reader(31)) 'pp
                                                                        Else
                                                                            decBuyoutCost = CDec(reader(34))
                                                                        End If
                                                                    End If
                                                                End If
                                                            Case PL_GPCalcInvLevel.Total   '1
                                                                ' Same rule over all locations: a last price sum of
                                                                ' 20 with an average of 25 gives 25.
                                                                If CDec(reader(31)) > CDec(reader(35)) Then ' moving average over all locations
                                                                    decBuyoutCost = CDec(reader(31))        'PP Unit
                                                                ElseIf CDec(reader(31)) < CDec(reader(35)) Then
                                                                    decBuyoutCost = CDec(reader(35))
                                                                Else
                                                                    If CDec(reader(35)) = 0 Then
                                                                        decBuyoutCost = CDec(reader(31)) 'pp
                                                                    Else
                                                                        decBuyoutCost = CDec(reader(35))
                                                                    End If
                                                                End If
                                                            Case Else
                                                                decBuyoutCost = CDec(reader(31))  'pp unit
                                                        End Select

                                                    ' This mode ignores the last purchase price unless
                                                    ' the average is 0: a last price sum of 40 with an
                                                    ' average of 35 gives 35.
                                                    Case PL_GPCalcLPP.UseLastCostIfLowerMovingAverage    '3
                                                        Select Case GPCalcInvLevel
                                                            Case PL_GPCalcInvLevel.Location     '0
                                                                If CBool(reader(30)) = False Then
                                                                    If CDec(reader(33)) = 0 Then ' moving average at default location
                                                                        decBuyoutCost = CDec(reader(31))   'PP Unit
                                                                    Else
                                                                        decBuyoutCost = CDec(reader(33))
                                                                    End If
                                                                Else
                                                                    If CDec(reader(34)) = 0 Then ' moving average at component location
                                                                        decBuyoutCost = CDec(reader(31)) 'PP Unit
                                                                    Else
                                                                        decBuyoutCost = CDec(reader(34))
                                                                    End If
                                                                End If
                                                            Case PL_GPCalcInvLevel.Total    '1
                                                                If CDec(reader(35)) = 0 Then  ' moving average over all locations
                                                                    decBuyoutCost = CDec(reader(31)) 'PP Unit
                                                                Else
                                                                    decBuyoutCost = CDec(reader(35))
                                                                End If
                                                            Case Else
                                                                decBuyoutCost = CDec(reader(31)) 'PP Unit
                                                        End Select

                                                    Case Else
                                                        decBuyoutCost = CDec(reader(31)) 'PP Unit
                                                End Select
                                        End Select
                                    End If
                                    ' One cell write serves both the autobuild and the
                                    ' non-autobuild paths.
                                    Me.dgDocItems.SetCellValue(intGridRow, "decBuyoutCost", decBuyoutCost)
                                End If

                                ' Mass and volumetric weight are multiplied by the sell-from-stock
                                ' factor, e.g. mass 0.5 with factor 12 stores 6. The values are
                                ' written through both SetFocusedRowCellValue and SetCellValue on
                                ' the target row.
                                Me.dgDocItems.SetFocusedRowCellValue(decMass, CDec(reader(25) * reader(16)))
                                Me.dgDocItems.SetCellValue(intGridRow, "decMass", CDec(reader(25) * reader(16)))

                                Me.dgDocItems.SetFocusedRowCellValue(decVolumetricWeight, CDec(reader(26) * reader(16)))
                                Me.dgDocItems.SetCellValue(intGridRow, "decVolumetricWeight", CDec(reader(26) * reader(16)))

                                Me.dgDocItems.SetFocusedRowCellValue(strUnitOfMeasure, CStr(reader(24)))
                                Me.dgDocItems.SetCellValue(intGridRow, "strUnitOfMeasure", CStr(reader(24)))

                                ' With processing documents active, the form totals grow by mass
                                ' and volumetric weight times the absolute factor, so factor -12
                                ' with mass 0.5 adds 6 to nudWeightCL. Otherwise both totals are
                                ' set to zero rather than left unchanged.
                                If blnActivateProcessingDoc Then
                                    decMinQtyWeightandVolumetric = CDec(reader(16))
                                    If decMinQtyWeightandVolumetric < 0 Then decMinQtyWeightandVolumetric = decMinQtyWeightandVolumetric * -1
                                    Me.nudWeightCL.Value += (reader(25) * decMinQtyWeightandVolumetric)
                                    Me.nudVolumetricCL.Value += (reader(26) * decMinQtyWeightandVolumetric)
                                Else
                                    Me.nudWeightCL.Value = Decimal.Zero
                                    Me.nudVolumetricCL.Value = Decimal.Zero
                                End If


                                ' Closed before FetchInvLocation and the later commands, because a
                                ' SqlConnection without multiple active result sets cannot run
                                ' another command while a reader is open on it.
                                reader.Close()


                                ' Looked up with the picked code, not with the part number
                                ' returned in column 5.
                                Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strLocations"), FetchInvLocation(strPartNumber))

                                ' Types 1 and 4 keep their quantities. All other types become a
                                ' single "Each" with stock quantity 1.
                                If CInt(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strInvType"))) = 1 Then
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strDiscountTax"), Math.Round(CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strQty"))) * CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strStockQty"))), 4))
                                ElseIf CInt(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strInvType"))) = 4 Then
                                    ' Type 4 takes the quantity alone here; the value is
                                    ' recomputed for every type after the reader closes.
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strDiscountTax"), CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strQty"))))
                                Else
                                    ' The picker's quantity is discarded for these types, so a
                                    ' picked quantity of 3 becomes 1.
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strQty"), 1D)
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strStockQty"), 1D)
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strUnit"), "Each")
                                    Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strSellStockUnit"), "Each")
                                End If
                                blnGridEntered = True
                                blnNewLine = False
                            Else
                                ' The item was not found, or is inactive, or is hidden by category
                                ' security. The code is kept as the next picker search unless this
                                ' is a discount line. The remaining picked items are still processed.
                                reader.Close()
                                ' The beep signals that the code was not found.
                                Beep()
                                If blnDiscountLine = False Then
                                    strAutoSearch = strPartNumber
                                End If
                                ' Continue For skips RefreshRow and the row advance at the end of
                                ' the loop, so the next picked item is written into this same row.
                                ' The item's Finally still closes cn.
                                Continue For
                            End If

                            reader.Close()
                        End Using
                        Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strDiscount"), Math.Round(CDec(0), 2))
                        ' Example: quantity 2.5 and factor 12 give 30.0000 here. Types other
                        ' than 1 and 4 were reset to 1 × 1 and get 1.
                        Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strDiscountTax"), Math.Round(CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strQty"))) * CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strStockQty"))), 4))
                        ' The quantity is rounded to two decimals and stored back as text.
                        Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strQty"), Math.Round(CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strQty"))), 2).ToString)
                        ' The discount comes from tblDiscountMatrix for the customer's category
                        ' and the item's category. The customer is matched on strCustName using
                        ' the customer number text, and the first matching row is used, rounded to
                        ' two decimals.
                        Dim responsel As New SqlCommand("SELECT decDiscount FROM tblDiscountMatrix INNER JOIN tblCustomers ON tblDiscountMatrix.strCustCategory = tblCustomers.strCustCategory INNER JOIN tblInv ON tblDiscountMatrix.strInvCategory = tblInv.strCategory WHERE tblCustomers.strCustName = @SQstrCustName AND tblInv.strPartNumber = @SQstrPartNumber", cn)
                        responsel.Parameters.AddWithValue("@SQstrCustName", Me.txtCustomerNumber.Text)
                        responsel.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
                        Using readerinner As SqlDataReader = responsel.ExecuteReader
                            If readerinner.HasRows Then
                                readerinner.Read()
                                Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strDiscount"), CDec(Math.Round(readerinner(0), 2)))
                            Else
                                Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strDiscount"), CDec(0))
                            End If
                            readerinner.Close()
                        End Using
                        ' Both cells hold text at this point and are converted back with CDec.
                        Dim decQtyline As Decimal = CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strQty")))
                        Dim decPriceline As Decimal = CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strPrice")))
                        Dim decDiscountLineIn As Decimal = 0
                        Dim decSubTotalline As Decimal = 0
                        ' The discount is a percentage of the rounded subtotal. Price 19.99,
                        ' quantity 3 and 12.5 give subtotal 59.97, discount -7.50 and amount
                        ' 52.47. A discount of 100 or more is stored as 100 and zeroes the amount;
                        ' a negative discount becomes 0.
                        decSubTotalline = Math.Round(decPriceline * decQtyline, 2)
                        If CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strDiscount"))) >= 100 Then
                            Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strDiscount"), CDec(100))
                            decDiscountLineIn = decSubTotalline * -1
                        ElseIf CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strDiscount"))) < 0 Then
                            Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strDiscount"), Math.Round(0, 2))
                            decDiscountLineIn = 0
                        Else
                            ' Math.Round rounds exact halves to even, so a discount of 0.125
                            ' becomes 0.12.
                            decDiscountLineIn = Math.Round(decSubTotalline * (CDec(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strDiscount"))) / 100), 2) * -1
                        End If
                        ' decPriceline is reused here to hold the line amount.
                        decPriceline = Math.Round(decPriceline * decQtyline + decDiscountLineIn, 2)
                        Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strAmount"), Math.Round(decPriceline, 2))

                        ' With tax set up, the line gets the form's tax code and a clTaxLine built
                        ' from the form's tax codes, the customer's exemptions and this item's
                        ' exemption names from tblInvEx. Otherwise the tax code cell is blanked.
                        If oTaxCodes.TaxNotSetup = False Then

                            'Currently we will only add tax line entries here
                            'because the full group is added when the entire Tax Code is selected
                            Dim oInvExemptions As New clTaxExemptions

                            ' Exemptions are looked up by the picked code.
                            Dim oInvExCmd As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                            oInvExCmd.Parameters.AddWithValue("@SQPart", strPartNumber)
                            Using oInvExReader As SqlDataReader = oInvExCmd.ExecuteReader

                                Do While oInvExReader.Read
                                    oInvExemptions.Add(CStr(oInvExReader(0))) ''TaxNames
                                Loop

                                oInvExReader.Close()
                            End Using


                            Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strTaxCodes"), strTaxCode)
                            'Need to create a Line Object when it is added instead
                            Dim newTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oInvExemptions)
                            newTaxLine.InputTaxCode = strTaxCode
                            ' The tax line object is stored in the row itself, in strTaxObject.
                            Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strTaxObject"), newTaxLine)

                        Else
                            Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("strTaxCodes"), "")
                        End If

                        ' A row with a part number is converted to a SalesEntity and passed to
                        ' MinimumTaxValueHelper.CalculateMTV with an empty item exemption list.
                        ' The result is written back through FromEntityToGrid, so cells may change
                        ' after this point.
                        If Not String.IsNullOrWhiteSpace(CStr(Me.dgDocItems.GetCellValue(intGridRow, dgDocItems.Columns("strNumbers")))) Then
                            Dim oEntity As SalesEntity = clDataConversion.FromFlxGridToEntity(CreateDataConversionModel(intGridRow))
                            MinimumTaxValueHelper.CalculateMTV(CType(1, CommonGridPropertyEnum), oEntity, strTaxCode, oTaxCodes, oCustomerExemptions, New clTaxExemptions, "", False, 0)
                            FromEntityToGrid(oEntity)
                        End If

                        ' Marks the row complete; the choice of the next item's target row and the
                        ' trailing blank row both read this flag.
                        Me.dgDocItems.SetCellValue(intGridRow, dgDocItems.Columns("blnIsInserted"), True)
                        ' Upsell items are fetched unless blnCopyNoUpsell is set or the document
                        ' total is negative.
                        If Not (blnCopyNoUpsell Or nudTotal.Value < Decimal.Zero) Then
                            FetchUpsellItems(strPartNumber, False)
                        End If

                    Catch ex As Exception
                        ' An error in any item shows the dialog and ends the method, so later
                        ' picked items are not written; the Finally below still runs.
                        ErrorDialog.Show(ex, parentForm, False)
                        Exit Sub
                    Finally
                        ' A failure to close is ignored, so it cannot replace an error already
                        ' being handled or stop the loop.
                        Try
                            If cn.State <> ConnectionState.Closed Then
                                cn.Close()
                            End If
                        Catch

                        End Try
                        ' Turned off after each item, whichever way the item ended.
                        blnGridEntered = False
                    End Try
                    Me.dgDocItems.RefreshRow(intGridRow)
                    ' Each following item goes to the next row handle unless that row is already
                    ' inserted. After the loop, intGridRow
                    ' - 1 is the last filled row.
                    intGridRow += 1
                    ' Commits any open editor before the next item is written.
                    tableView1.CommitEditing()
                Next
                ' After the loop, state flags are reset and the grid is made editable again.
                blnSNLotCancelled = False
                dgDocItems.View.AllowEditing = True
                If blnBuyoutItemSelected = True Then blnBuyoutItemSelected = False

                oInvPicker.Dispose()
                blnGridEntered = False
                blnGridInvExists = False

                ' Keeps a blank row at the end for the next entry when the last row is filled.
                Dim oItemsSource As ObservableCollection(Of TestObject) = CType(Me.dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                If oItemsSource IsNot Nothing AndAlso oItemsSource.Count > 0 AndAlso
                               oItemsSource(oItemsSource.Count - 1).blnIsInserted Then
                    Me.tableView1.AddNewRow()
                End If

                ' ReferenceProcessDocsSales decides where focus goes. NewLine focuses and selects
                ' the quantity cell of the last written row, IgnoreNewLine focuses it without
                ' selecting, ToLastColumn moves to the part number column, and AddNewDeleteBlank
                ' removes the focused row if it is still blank.
                Select Case ReferenceProcessDocsSales
                    Case PL_Processing.NewLine
                        If Len(strTempPartNumber) > 0 Then
                            ' Example: starting on row 4 with three found items, rows 4 to 6 are
                            ' written, intGridRow ends at 7, and focus goes to row 6.
                            tableView1.FocusedRowHandle = intGridRow - 1

                            tableView1.FocusedColumn = dgDocItems.Columns("strQty")

                            tableView1.SelectCell(intGridRow - 1, dgDocItems.Columns("strQty"))


                        End If

                    Case PL_Processing.ToLastColumn
                        If intGridRow = Me.dgDocItems.VisibleRowCount - 1 Then
                            Me.tableView1.FocusedColumn = dgDocItems.Columns("strNumbers")
                        Else
                            Me.tableView1.FocusedColumn = dgDocItems.Columns("strNumbers")
                        End If
                    Case PL_Processing.IgnoreNewLine
                        If Len(strTempPartNumber) > 0 Then
                            tableView1.FocusedRowHandle = intGridRow - 1
                            tableView1.FocusedColumn = dgDocItems.Columns("strQty")
                        End If
                    Case PL_Processing.AddNewDeleteBlank
                        'If no new line added, then delete this line
                        If Not CBool(Me.dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("blnIsInserted"))) Then
                            ' The remove handler is called directly, with Nothing as both sender
                            ' and event arguments.
                            ButtonRemove_Click(Nothing, Nothing)
                        End If
                End Select
            Else
                ' On cancel no row is written; the grid takes focus and SelectRange is called on
                ' the last list index.
                Me.dgDocItems.Focus()
                Dim oSourceItems As ObservableCollection(Of TestObject) = CType(Me.dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                Me.dgDocItems.SelectRange(oSourceItems.Count - 1, 2)
                Me.dgDocItems.SelectRange(oSourceItems.Count - 1, 1)
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' Disposed here on every path through the method, including errors and early exits.
            If oInvPicker IsNot Nothing Then oInvPicker.Dispose()
        End Try
    End Sub

#End Region

End Class
End Namespace
