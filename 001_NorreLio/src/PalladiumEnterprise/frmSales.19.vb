' Moves items chosen in the inventory picker into the sales grid, keeps toolbar buttons in step
' with the selected grid row, builds numeric format strings and looks up a price list's selling
' price for a document date. PopulateResultsToGrid writes each picked item into a row and drives
' FlxAfterEdit twice: once for the code column and once for the quantity column. The module-level
' flags blnUpsellItemLoad, blnSNLotCancelled and blnBuyoutItemSelected are set and reset around
' those calls. Database work shares the form's connection cn, which each method opens itself if it
' is not already open.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Imports NorreLio.PalladiumEnterprise.frmInvPickerNew

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Variables and Properties"
    ' Text to automatically search for in cell.

    Private Sub flxSales_EnterCell(sender As Object, e As EventArgs) Handles flxSales.EnterCell
        ' Entering column 6 sends a Tab keystroke, so the cursor moves past that column.
        If flxSales.Selection.c1 = 6 Then Call SendKeys.Send("{TAB}")
    End Sub

#End Region
    ''' <summary>
    ''' Selects an item that was displayed in the item picker.
    ''' </summary>
    ''' <param name="Row">The row in the grid, where the picker was instanced.</param>
    ''' <param name="Col">The column in the grid, where the picker was instanced.</param>
    ''' <param name="Form">The form that was instanced to show the item picker.</param>
    Public Sub PopulateResultsToGrid(ByVal Row As Integer, ByVal Col As Integer, ByVal Form As frmInvPickerNew)
        Try
            ' Clears any pending type-ahead text so it is not applied to the rows filled below.
            strAutoSearch = ""

            Dim strInvCode As String
            Dim dblQty As Decimal

            ' Commits any edit still open in the grid before its cells are overwritten.
            flxSales.FinishEditing(True)

            dblQty = 1

            Dim blnTemp As Boolean
            Dim intSelectedItems As Integer
            blnTemp = False

            ' The count is taken once before the loop. Further down it decides both the upsell
            ' flag and whether later items move to the grid's last row.
            intSelectedItems = Form.SelectedItems.Count

            'Loop through all the selected items
            For Each selItem As SelectedItem In Form.SelectedItems
                ' Only the row's content is cleared, so row styles and formatting stay in place.
                flxSales.Rows(Row).Clear(ClearFlags.Content)
                strInvCode = selItem.ItemCode
                flxSales(Row, Col) = strInvCode
                flxSales(Row, 2) = selItem.ItemDescription
                blnGridEntered = True

                dblQty = selItem.Quantity
                ' The picker's quantity is kept in decQuantityUpsell and in the local, for use
                ' after the code is processed.
                decQuantityUpsell = dblQty

                ' blnUpsellItemLoad is raised only for the duration of the following FlxAfterEdit
                ' call and is lowered again right after it.
                blnUpsellItemLoad = True

                ' In "Multiple Select" mode the picker's own quantity is passed on with the flag
                ' set. Otherwise a fixed quantity of 1 is used.
                If Form.cboMultipleSelect.SelectedItem = "Multiple Select" Then
                    FlxAfterEdit(Col, Row, False, False, False, False, True, False, False, False, dblQty, True, False, False)
                Else
                    FlxAfterEdit(Col, Row, False, False, False, False, True, False, False, False, 1, False, False, False)
                End If

                blnUpsellItemLoad = False

                ' FlxAfterEdit may clear the code cell. In that case the quantity handling is
                ' skipped for this item.
                If Len(CStr(flxSales(Row, Col))) > 0 Then
                    ' Quantity handling runs only when column 78 of the row is false.
                    If Not CBool(flxSales(Row, 78)) Then
                        ' Credit documents store negative quantities, so a picked quantity of 3
                        ' becomes -3.
                        If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then
                            If dblQty > 0 Then
                                dblQty = dblQty * -1
                            End If
                        End If

                        ' A zero quantity defaults to one unit with the document's sign: -1 on
                        ' credits and 1 otherwise.
                        If dblQty = 0 Then
                            If TransactionType = SalesType.CreditNote Or TransactionType = SalesType.CreditRequest Then
                                dblQty = -1
                            Else
                                dblQty = 1
                            End If
                        End If

                        ' Checks if the quantity is 1 and therefore does not classify it as non inventory
                        If IIf(dblQty < 0, dblQty * -1, dblQty) = 1 Then blnTemp = True Else blnTemp = False

                        'Check if item to be sold has a change in dimensions
                        Try
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            ' Looks up the row's dimension profile, held in column 55. When the
                            ' profile's bitAutoInvoke is set, dimensions are loaded instead of
                            ' writing the quantity straight to column 4.
                            Dim cmdCheckDimensionGroup As New SqlCommand("SELECT bitAutoInvoke FROM tblDimensionProfiles (NOLOCK) WHERE strDimProCode = @SQstrDimProCode", cn)
                            cmdCheckDimensionGroup.Parameters.AddWithValue("@SQstrDimProCode", flxSales(Row, 55))

                            If CBool(cmdCheckDimensionGroup.ExecuteScalar) Then
                                LoadDimensions(Row)
                            Else
                                flxSales(Row, 4) = dblQty
                            End If
                        Catch ex As Exception
                            ' If the lookup fails, the quantity is still written, and the error is
                            ' shown without stopping the item loop.
                            flxSales(Row, 4) = dblQty
                            ErrorDialog.Show(ex, Me, False)
                        Finally
                            Try
                                ' Closes the connection and ignores any error from closing, so the
                                ' outer handler is not triggered.
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch
                            End Try
                        End Try


                        ' Only a single picked item with a quantity of exactly 1 sets the upsell
                        ' flag for the quantity pass. A credit's -1 does not qualify.
                        If intSelectedItems = 1 And dblQty = 1 Then
                            blnUpsellItemLoad = True
                        End If

                        ' A quantity other than ±1 takes its serial/lot flag from
                        ' blnSNLotCancelled.
                        If blnTemp = False Then blnTemp = blnSNLotCancelled

                        ' Runs the after-edit logic for the quantity column (4), using the
                        ' quantity already placed in the row.
                        FlxAfterEdit(4, Row, blnTemp, False, False, False, False, False, False, True, 1, False, False, False)

                        ' Gives the line a new unique identifier in column 79 each time it is
                        ' filled from the picker.
                        flxSales(Row, 79) = Guid.NewGuid()

                    End If

                    ' The flag is lowered here as well, because the single-item branch above may
                    ' have raised it.
                    blnUpsellItemLoad = False

                    ' If more than one item was selected, the next item goes to the last row of the grid.

                    If intSelectedItems > 1 Then Row = flxSales.Rows.Count - 1
                End If

            Next
            ' The serial/lot cancel flag is reset only after all picked items have been processed.
            blnSNLotCancelled = False
            ' When a buyout item was picked, the buyout cost button state is refreshed once and
            ' the flag is cleared.
            If blnBuyoutItemSelected = True Then
                EnableDisableBOCostBtn()
                blnBuyoutItemSelected = False
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#Region "Methods"

    Private Sub flxSales_RowColChange(ByVal sender As Object, ByVal e As EventArgs) Handles flxSales.RowColChange
        ' Warehouse info is cleared on every move and filled again by GetWarehouseDetails for data
        ' rows.
        lblWHInfo.Text = String.Empty
        ' Row 0 is skipped, so buttons keep their previous state when it is selected.
        If flxSales.Row >= 1 Then
            ' Column 51 holds a count, and images can be viewed only when it is greater than zero.
            btnViewImages.Enabled = CInt(flxSales(flxSales.Row, 51)) > 0
            btnLoadBOM.Enabled = Not IsNothing(flxSales(flxSales.Row, 1)) And PL_oCurrentUser.ARSoftBOMConfiguration

            If CInt(flxSales(flxSales.Row, 15)) = 5 Then
                ' non inventory.
                btnInvEnquiries.Enabled = False
                btnLoadBOM.Enabled = False
            Else
                btnInvEnquiries.Enabled = PL_oCurrentUser.InvBrowser And Not IsNothing(flxSales(flxSales.Row, 1))

                ' The database is queried only when the row has a part code.
                If Not String.IsNullOrWhiteSpace(flxSales(flxSales.Row, 1)) Then
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' Reads the part's settings for the row's location (column 3), also matching
                    ' rows that have no location.
                    Dim command As New SqlCommand("SELECT intType, bitAutoBuild, ISNULL(intGLRevenue,0), bitAutoBuildSameLoc , bitAllowAdjustKitCompOnDoc " &
                                                  "FROM fnTblInvForLocJoin() tblInv " &
                                                  "LEFT JOIN tblInvExt  (NOLOCK) ON tblInv.strPartNumber = tblInvExt.strPartNumber " &
                                                  "AND tblInv.strLocName = tblInvExt.strLocName " &
                                                  "LEFT JOIN tblAccountSets  (NOLOCK) ON  tblInvExt.strAcctSet = tblAccountSets.strAcctSet " &
                                                  "WHERE tblInv.strPartNumber = @SQPartNumber " &
                                                  "AND (tblInv.strLocName = @SQstrLocName OR tblInv.strLocName IS NULL)", cn)

                    command.Parameters.AddWithValue("@SQPartNumber", flxSales(flxSales.Row, 1))
                    command.Parameters.AddWithValue("@SQstrLocName", flxSales(flxSales.Row, 3))

                    Using reader As SqlDataReader = command.ExecuteReader

                        ' A part code not found in inventory raises InventoryNotFoundException.
                        If Not reader.HasRows Then
                            Throw New InventoryNotFoundException("Part: " & flxSales(flxSales.Row, 1))
                        Else

                            reader.Read()

                            ' Only the first returned row is read. The BOM button is enabled only
                            ' for auto-build parts, and also requires a part code and the user's
                            ' BOM configuration right.
                            If reader.Item("bitAutoBuild") Then
                                btnLoadBOM.Enabled = Not IsNothing(flxSales(flxSales.Row, 1)) And PL_oCurrentUser.ARSoftBOMConfiguration
                            Else
                                btnLoadBOM.Enabled = False
                            End If

                            reader.Close()
                        End If
                    End Using

                End If
            End If

            ' Refreshes the warehouse details for every data row, including non-inventory lines.
            GetWarehouseDetails(flxSales.Row)
        End If

    End Sub

    Private Function ReturnCellFormatString(ByVal intDecimalPlaces As Integer) As String
        ' Each extra decimal place adds one zero. For example, 2 gives "#,##0.00", which shows
        ' 1234.5 as "1,234.50". No branch assigns a value outside 0–4, so the function then
        ' returns Nothing.
        If intDecimalPlaces = 0 Then
            ReturnCellFormatString = "#,##0"
        ElseIf intDecimalPlaces = 1 Then
            ReturnCellFormatString = "#,##0.0"
        ElseIf intDecimalPlaces = 2 Then
            ReturnCellFormatString = "#,##0.00"
        ElseIf intDecimalPlaces = 3 Then
            ReturnCellFormatString = "#,##0.000"
        ElseIf intDecimalPlaces = 4 Then
            ReturnCellFormatString = "#,##0.0000"
        End If
    End Function

    Public Function GetPricebyDocDate(ByVal strPartNumber As String, ByVal strDocDate As String, ByVal strPriceList As String) As Decimal?
        ' Stays Nothing when no price period covers the date, so callers can tell that no price
        ' was found.
        Dim decPrice As Decimal? = Nothing
        Dim lstPricesBySDate As New List(Of PriceListByStartEndDate)
        Dim objResults As New PriceListByStartEndDate

        If cn.State <> ConnectionState.Open Then cn.Open()

        ' Matches the part by part number or either barcode, limited to the given price list and
        ' to periods that include the date. Results are ordered by start date, so the
        ' earliest-starting period is seen first.
        Dim cmdPriceByDate As New SqlCommand("SELECT tblPriceListsByDate.uidPriceBasedID " &
                                 ",tblPriceListsByDate.strPricelist " &
                                 ",tblPriceListsByDate.dteStartDate " &
                                 ",tblPriceListsByDate.dteFinishDate " &
                                 ",tblInvPrice.decSelling AS SellingPrice " &
                                 ",tblInvPrice.bitPromotionalPricing AS IsPromotionalPrice " &
                                 ",ISNULL(tblInvPrice.decPromotionalPrice, 0) AS PromotionalPrice " &
                                 ",tblInvPrice.dtePromotionalStartDate AS PromotionalStartDate " &
                                 ",tblInvPrice.dtePromotionalEndDate AS PromotionalEndDate " &
                                 "FROM tblPriceListsByDate (NOLOCK) " &
                                 "INNER JOIN tblInvPrice (NOLOCK) ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID " &
                                 "INNER JOIN tblInv (NOLOCK) ON tblInvPrice.strPartNumber = tblInv.strPartNumber " &
                                 "WHERE (tblInv.strPartNumber = @SQstrPartNumber " &
                                 "OR tblInv.strBarCode = @SQstrPartNumber " &
                                 "OR tblInv.strBarCode2 = @SQstrPartNumber) " &
                                 "AND tblInvPrice.strPricelist = @SQstrPriceList " &
                                 "AND @SQDocDate >= tblPriceListsByDate.dteStartDate " &
                                 "AND @SQDocDate <= tblPriceListsByDate.dteFinishDate " &
                                 "ORDER BY tblPriceListsByDate.dteStartDate", cn)

        cmdPriceByDate.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
        cmdPriceByDate.Parameters.AddWithValue("@SQstrPriceList", strPriceList)
        ' The SQL filter uses the form's date picker. The loop below checks each period again
        ' against the strDocDate argument.
        cmdPriceByDate.Parameters.AddWithValue("@SQDocDate", dtpDocDate.Value)

        Using rdr As SqlDataReader = cmdPriceByDate.ExecuteReader

            While (rdr.Read())
                objResults = New PriceListByStartEndDate
                objResults.strGuid = Convert.ToString(rdr.Item(0))
                objResults.strPricelist = Convert.ToString(rdr.Item(1))
                objResults.strStartDate = Convert.ToString(rdr.Item(2))
                objResults.strEndDate = Convert.ToString(rdr.Item(3))
                objResults.decPrice = Convert.ToDecimal(rdr.Item("SellingPrice"))

                ' A missing or false promotional flag is treated as not promotional.
                If String.IsNullOrWhiteSpace(rdr.Item("IsPromotionalPrice").ToString()) OrElse Not Convert.ToBoolean(rdr.Item("IsPromotionalPrice")) Then
                    objResults.bitPromotionalPricing = False
                Else
                    objResults.bitPromotionalPricing = True
                End If

                If String.IsNullOrEmpty(rdr.Item("PromotionalPrice").ToString()) Then
                    objResults.decPromotionalPrice = Decimal.Zero
                Else
                    objResults.decPromotionalPrice = Convert.ToDecimal(rdr.Item("PromotionalPrice"))
                End If

                ' IIf evaluates both branches. An empty promotional date leaves the field Nothing.
                objResults.dtePromotionalStartDate = IIf(String.IsNullOrWhiteSpace(rdr.Item("PromotionalStartDate").ToString()), Nothing, rdr.Item("PromotionalStartDate"))
                objResults.dtePromotionalEndDate = IIf(String.IsNullOrWhiteSpace(rdr.Item("PromotionalEndDate").ToString()), Nothing, rdr.Item("PromotionalEndDate"))

                lstPricesBySDate.Add(objResults)
            End While

            rdr.Close()
        End Using

        ' The first period containing the document date decides the price, and the loop stops
        ' there.
        For Each price As PriceListByStartEndDate In lstPricesBySDate
            Dim startdate As DateTime = Convert.ToDateTime(price.strStartDate)
            Dim enddate As DateTime = Convert.ToDateTime(price.strEndDate)
            Dim docdate As DateTime = Convert.ToDateTime(strDocDate)

            If (docdate >= startdate AndAlso docdate <= enddate) Then
                If TransactionType <> SalesType.CreditNote AndAlso TransactionType <> SalesType.CreditRequest Then

                    ' Outside credit documents, a promotional price is used only while the
                    ' document date is within the promotion dates. For example, selling 100 and
                    ' promo 80 gives 80 inside the promotion and 100 outside it.
                    If (price.bitPromotionalPricing AndAlso Not IsNothing(price.decPromotionalPrice)) Then
                        If (docdate >= price.dtePromotionalStartDate AndAlso docdate <= price.dtePromotionalEndDate) Then
                            decPrice = price.decPromotionalPrice
                            Exit For
                        End If
                    End If

                    decPrice = price.decPrice
                    Exit For
                Else
                    ' Credit notes and credit requests always use the regular selling price, never
                    ' the promotional price.
                    decPrice = price.decPrice
                    Exit For
                End If
            End If
        Next

        Return decPrice
    End Function

#End Region


End Class
End Namespace
