' Loads one inventory item's details and its attached-file list into this browser form.
' RefreshInformation queries a single part by the trimmed number text box. It builds three
' in-memory tables (label/value pairs, notes, and plain-text extended description), binds them to
' grids, and fills the notes, extended description and BOM quantity controls. RefreshFiles lists
' the files stored for the same part number into the list view, optionally filtered by the
' selected document type. Both methods share the form connection cn: each opens it when needed and
' closes it in Finally, so neither leaves it open for the other. Failures are shown through
' ErrorDialog rather than rethrown.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports Settings = NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid
Imports PalComLibSt
Imports DevExpress.XtraRichEdit

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds every information grid from scratch on each call. If the part is not matched by
    ''' exactly one row, it binds a grid of labels with empty values and clears the related
    ''' controls.
    ''' </summary>
    Private Sub RefreshInformation()
        Try
            ' The connection is opened here rather than by the adapter so the Finally block below
            ' owns closing it.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Reads from the table-valued function fnTblInvLocationsAll and keeps only types 1, 4
            ' and 11. strStockType maps 1 to Stock Item, 11 to Buyout Item and every other value
            ' to Service Item, which here can only be 4. The lookup descriptions come from
            ' correlated subqueries wrapped in ISNULL, so a code with no match yields an empty
            ' string. The two value columns multiply quantity by decLastPPUnit: 5 allocated at
            ' 12.50 gives decSumAllocValue 62.50. decLastManCost is aliased strManufacturedCost
            ' even though it holds a number.
            Const strSQL As String = "SELECT strPartNumber, strDesc, intType, decCostOnPO, bitUseLPPOnPO, strCategory, " & _
                "strAcctSet, dteDateLastSale, dteLastPurchase, dteLastUpdated, decSumOnHand, decSumValue, decSumOnOrder, " & _
                "decSumAlloc, decSumManuf, (decSumAlloc * decLastPPUnit) as decSumAllocValue, (decSumManuf * decLastPPUnit) as decSumManufValue, " & _
                "CASE WHEN (inttype = 1) THEN 'Stock Item' ELSE CASE WHEN (inttype = 11) THEN 'Buyout Item' ELSE 'Service Item' END END AS strStockType, " & _
                "decStandardCost, intReorderQty, decLastPPUnit, strField1, strField2, strField3, strField4, strField5, strField6, " & _
                "strBarCode, strBarCode2, intBOMQty, strAddInfo, CASE WHEN (bitInactive = 1) THEN 'Inactive' ELSE 'Active' END AS Status, " & _
                "decDefSaleQty, strExtendedDesc, strStockUnit, strBuyUnit, decBuyToStock, strSellUnit, decSellFromStock, decRepairCharge, " & _
                "decLastManCost AS strManufacturedCost, ISNULL((SELECT ST.strDesc " & _
                                                                "FROM tblInvSerialTypes ST " & _
                                                                "WHERE ST.strInvSerialType = tblInv.strInvSerialType),'') AS strSerialLotDesc, " & _
                "ISNULL((SELECT VC.strDescription " & _
                            "FROM tblVoucherCodes VC " & _
                            "WHERE VC.strVoucherCode = tblInv.strVoucherCode),'') AS strVoucherDesc, " & _
                "ISNULL((SELECT DP.strDescription " & _
                            "FROM tblDimensionProfiles DP " & _
                            "WHERE DP.strDimProCode = tblInv.strDimProCode),'') AS strDimensionProfileDesc, " & _
                "decMass, decVolumetricWeight, ISNULL(strUnitOfMeasure,'') AS strUnitOfMeasure,ISNULL(strSubCategory,'') As strSubCategory,ISNULL(strSubCategoryGroup,'') As strSubCategoryGroup " & _
                "FROM dbo.fnTblInvLocationsAll() tblInv " & _
                "WHERE intType IN (1, 4, 11) " & _
                "AND strPartNumber = @SQPartNumber"

            Dim cmdInventory As New SqlCommand(strSQL, cn)
            ' The part number is trimmed and passed as a parameter, so spaces typed around the
            ' number do not stop a match.
            cmdInventory.Parameters.AddWithValue("@SQPartNumber", txtNumber.Text.Trim)
            Dim sqldInventory As New SqlDataAdapter(cmdInventory)

            Dim objTempData As New DataTable
            sqldInventory.Fill(objTempData)
            ' The adapter is disposed at once. Because cn was already open, Fill leaves it open
            ' and the Finally block still closes it.
            sqldInventory.Dispose()

            'Carico un dataTable di appoggio che ha "Item" nella colonna 1 e il codice dell'articolo nella colonna 2
            Dim dtInf As New DataTable
            ' Column 0 holds the label and column 1 the value; both default to String, so every
            ' value is stored as formatted text.
            dtInf.Columns.Add("Item")
            dtInf.Columns.Add("Information")

            Dim dtNotes As New DataTable
            dtNotes.Columns.Add("Notes")

            Dim dtExtendedDesc As New DataTable
            dtExtendedDesc.Columns.Add("ExtendedDesc")

            ' Zero rows, or more than one row for the same part number, both fall to the Else
            ' branch.
            If objTempData.Rows.Count = 1 Then

                Dim Row As DataRow = dtInf.NewRow
                Row(0) = "Item"
                ' The CStr reads in this branch need non-null columns. A DBNull makes CStr throw,
                ' and the Catch then shows the error before any grid is rebound, leaving the
                ' previous grid contents in place.
                Row(1) = CStr(objTempData.Rows(0)("strPartNumber"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Description"
                Row(1) = CStr(objTempData.Rows(0)("strDesc"))
                dtInf.Rows.Add(Row)

                ' The description text box is only filled when it is empty, so text already there
                ' is kept.
                If txtDescription.Text.Length = 0 Then
                    txtDescription.Text = objTempData.Rows(0)("strDesc")
                End If

                Row = dtInf.NewRow
                Row(0) = "Category"
                Row(1) = CStr(objTempData.Rows(0)("strCategory"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Sub Category"
                Row(1) = CStr(objTempData.Rows(0)("strSubCategory"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Group"
                Row(1) = CStr(objTempData.Rows(0)("strSubCategoryGroup"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Account Set"
                Row(1) = CStr(objTempData.Rows(0)("strAcctSet"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                ' The same grid slot shows the serial/lot description when the item type equals
                ' pInventory, and the voucher description for any other type.
                If objTempData.Rows(0)("intType") = Settings.mEnums.PL_InvItemType.pInventory Then
                    Row(0) = "Serial / Lot Type"
                    Row(1) = CStr(objTempData.Rows(0)("strSerialLotDesc"))
                Else
                    Row(0) = "Voucher Item"
                    Row(1) = CStr(objTempData.Rows(0)("strVoucherDesc"))
                End If
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Dimension Profile"
                Row(1) = CStr(objTempData.Rows(0)("strDimensionProfileDesc"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Last Sale Date"
                ' The date is formatted without time, so any value on 1999/01/01 shows blank, for
                ' example 1999-01-01 14:30 as well as midnight. Any other date shows as
                ' yyyy/MM/dd.
                Row(1) = IIf(Format(CDate(objTempData.Rows(0)("dteDateLastSale")), "yyyy/MM/dd") = "1999/01/01", "", Format(CDate(objTempData.Rows(0)("dteDateLastSale")), "yyyy/MM/dd"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Last Purchase"
                Row(1) = IIf(Format(CDate(objTempData.Rows(0)("dteLastPurchase")), "yyyy/MM/dd") = "1999/01/01", "", Format(CDate(objTempData.Rows(0)("dteLastPurchase")), "yyyy/MM/dd"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Last Updated"
                Row(1) = IIf(Format(CDate(objTempData.Rows(0)("dteLastUpdated")), "yyyy/MM/dd") = "1999/01/01", "", Format(CDate(objTempData.Rows(0)("dteLastUpdated")), "yyyy/MM/dd"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Quantity On Hand"
                ' On-hand quantity uses thousands separators (1234.5 shows "1,234.5000"). The
                ' other quantities below use "###0.0000" and show "1234.5000".
                Row(1) = Format(CDec(objTempData.Rows(0)("decSumOnHand")), "#,##0.0000")
                dtInf.Rows.Add(Row)

                ' When the user may not see costs, these rows are omitted rather than left blank,
                ' so the grid is shorter for that user.
                If PL_oCurrentUser.InvShowItemCost Then
                    Row = dtInf.NewRow
                    Row(0) = "On Hand Value"
                    Row(1) = oCurrencyFormat.FormatNumberToCurrency(CDec(objTempData.Rows(0)("decSumValue")), PL_HomeCurrencyCode)
                    dtInf.Rows.Add(Row)
                End If

                If PL_oCurrentUser.InvShowItemCost Then
                    Row = dtInf.NewRow
                    Row(0) = "Moving Average Price"
                    ' The zero check avoids a Decimal divide-by-zero. Otherwise the price is value
                    ' over quantity: 250.00 over 20 gives 12.50.
                    If CDec(objTempData.Rows(0)("decSumOnHand")) = 0 Then
                        Row(1) = oCurrencyFormat.FormatNumberToCurrency(0, PL_HomeCurrencyCode)
                    Else
                        Row(1) = oCurrencyFormat.FormatNumberToCurrency(CDec(objTempData.Rows(0)("decSumValue")) / CDec(objTempData.Rows(0)("decSumOnHand")), PL_HomeCurrencyCode)
                    End If
                    dtInf.Rows.Add(Row)
                End If

                Row = dtInf.NewRow
                Row(0) = "Open Purchase Order Quantity"
                Row(1) = Format(CDec(objTempData.Rows(0)("decSumOnOrder")), "###0.0000")
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Open Sales Order Quantity"
                Row(1) = Format(CDec(objTempData.Rows(0)("decSumAlloc")), "###0.0000")
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Open Sales Order Value"
                Row(1) = oCurrencyFormat.FormatNumberToCurrency(CDec(objTempData.Rows(0)("decSumAllocValue")), PL_HomeCurrencyCode)
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Open Manufacture Quantity"
                Row(1) = Format(CDec(objTempData.Rows(0)("decSumManuf")), "###0.0000")
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Open Manufacture Value"
                Row(1) = oCurrencyFormat.FormatNumberToCurrency(CDec(objTempData.Rows(0)("decSumManufValue")), PL_HomeCurrencyCode)
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Stock Type"
                Row(1) = CStr(objTempData.Rows(0)("strStockType"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Default Item Cost"

                ' When bitUseLPPOnPO is set, the grid shows the word Auto instead of decCostOnPO.
                If objTempData.Rows(0)("bitUseLPPOnPO") Then
                    Row(1) = "Auto"
                Else
                    Row(1) = oCurrencyFormat.FormatNumberToCurrency(CDec(objTempData.Rows(0)("decCostOnPO")), PL_HomeCurrencyCode)
                End If
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Standard Cost"
                Row(1) = oCurrencyFormat.FormatNumberToCurrency(CDec(objTempData.Rows(0)("decStandardCost")), PL_HomeCurrencyCode)
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Repair Cost Charge"
                Row(1) = oCurrencyFormat.FormatNumberToCurrency(CDec(objTempData.Rows(0)("decRepairCharge")), PL_HomeCurrencyCode)
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Default Sale Quantity"
                Row(1) = Format(CDec(objTempData.Rows(0)("decDefSaleQty")), "###0.0000")
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Reorder Qty"
                Row(1) = CStr(objTempData.Rows(0)("intReorderQty"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Item Weight"
                ' Weight is rounded to three decimals and joined to the unit with no space:
                ' 2.34567 with unit "kg" shows "2.346kg". Volumetric weight below uses the same
                ' unit column.
                Row(1) = Math.Round(CDec(objTempData.Rows(0)("decMass")), 3) & CStr(objTempData.Rows(0)("strUnitOfMeasure"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Volumetric Weight"
                Row(1) = Math.Round(CDec(objTempData.Rows(0)("decVolumetricWeight")), 3) & CStr(objTempData.Rows(0)("strUnitOfMeasure"))
                dtInf.Rows.Add(Row)

                If PL_oCurrentUser.InvShowItemCost Then
                    Row = dtInf.NewRow
                    Row(0) = "Last Received Cost (per unit)"
                    Row(1) = oCurrencyFormat.FormatNumberToCurrency(CDec(objTempData.Rows(0)("decLastPPUnit")), PL_HomeCurrencyCode)
                    dtInf.Rows.Add(Row)

                    Row = dtInf.NewRow
                    Row(0) = "Last Manufactured Cost (per unit)"
                    Row(1) = oCurrencyFormat.FormatNumberToCurrency(CDec(objTempData.Rows(0)("strManufacturedCost")), PL_HomeCurrencyCode)
                    dtInf.Rows.Add(Row)
                End If

                Row = dtInf.NewRow
                Row(0) = "Stock Unit"
                Row(1) = CStr(objTempData.Rows(0)("strStockUnit"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Buy Unit"
                Row(1) = CStr(objTempData.Rows(0)("strBuyUnit"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Buy Stock Units"
                Row(1) = CStr(objTempData.Rows(0)("decBuyToStock"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Sell Unit"
                Row(1) = CStr(objTempData.Rows(0)("strSellUnit"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Sell Stock Units"
                Row(1) = CStr(objTempData.Rows(0)("decSellFromStock"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Barcode 1"
                Row(1) = CStr(objTempData.Rows(0)("strBarCode"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Barcode 2"
                Row(1) = CStr(objTempData.Rows(0)("strBarCode2"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Status"
                Row(1) = CStr(objTempData.Rows(0)("Status"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                ' The labels for the six optional fields come from the form's strOptField1 to
                ' strOptField6, and the values from strField1 to strField6.
                Row(0) = strOptField1
                Row(1) = CStr(objTempData.Rows(0)("strField1"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField2
                Row(1) = CStr(objTempData.Rows(0)("strField2"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField3
                Row(1) = CStr(objTempData.Rows(0)("strField3"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField4
                Row(1) = CStr(objTempData.Rows(0)("strField4"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField5
                Row(1) = CStr(objTempData.Rows(0)("strField5"))
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField6
                Row(1) = CStr(objTempData.Rows(0)("strField6"))
                dtInf.Rows.Add(Row)

                ' The BOM quantity goes straight into the label through implicit conversion.
                lblBOMBuildQty.Text = objTempData.Rows(0)("intBOMQty")

                ' The notes are trimmed and kept in two places: a one-row table for the notes grid
                ' and the notes text box.
                Row = dtNotes.NewRow
                Row("Notes") = objTempData.Rows(0)("strAddInfo").ToString.Trim
                dtNotes.Rows.Add(Row)

                txtNotes.Text = objTempData.Rows(0)("strAddInfo").ToString.Trim


                ' The extended description is stored as HTML. A temporary RichEditControl turns it
                ' into plain text for the grid and is disposed by the Using block. When the column
                ' is DBNull, the row is still added with an empty cell.
                Row = dtExtendedDesc.NewRow
                If Not IsDBNull(objTempData.Rows(0)("strExtendedDesc")) Then
                    Using rtb As New RichEditControl
                        rtb.HtmlText = CStr(objTempData.Rows(0)("strExtendedDesc"))
                        Row("ExtendedDesc") = rtb.Text
                    End Using
                End If
                dtExtendedDesc.Rows.Add(Row)
                ' The editor receives the raw HTML. DBNull.ToString gives an empty string here, so
                ' a null description clears the editor.
                txtExtendedDesc.HtmlText = objTempData.Rows(0)("strExtendedDesc").ToString.Trim

            Else
                ' Controls are cleared first so values from a previously shown item do not remain
                ' beside an empty grid.
                lblBOMBuildQty.Text = String.Empty
                txtNotes.Text = String.Empty
                txtExtendedDesc.HtmlText = String.Empty

                ' This branch keeps its own label list, which differs from the populated branch.
                ' It has a Bin Location row, has no Sub Category or Group rows, and shows cost
                ' rows whatever the InvShowItemCost setting. Changing the grid layout means
                ' editing both lists.
                Dim Row As DataRow = dtInf.NewRow
                Row(0) = "Item"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Description"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Category"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Account Set"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                ' AndAlso stops the index when no rows were returned, which shows Voucher Item.
                ' With several rows, the first row's type picks the label.
                If objTempData.Rows.Count > 0 AndAlso objTempData.Rows(0)("intType") = Settings.mEnums.PL_InvItemType.pInventory Then
                    Row(0) = "Serial / Lot Type"
                Else
                    Row(0) = "Voucher Item"
                End If
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Dimension Profile"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Last Sale Date"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Last Purchase"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Last Updated"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Quantity On Hand"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "On Hand Value"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Moving Average Value"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Open Purchase Order Quantity"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Open Sales Order Quantity"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Open Sales Order Value"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Open Manufacture Quantity"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Open Manufacture Value"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Stock Type"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Default Item Cost"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Standard Cost"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Repair Cost Charge"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Default Sale Quantity"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Reorder Qty"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Last Received Cost (per unit)"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Last Manufactured Cost (per unit)"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Bin Location"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Stock Unit"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Buy Unit"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Buy Stock Units"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Sell Unit"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Sell Stock Units"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Barcode 1"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Barcode 2"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Status"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField1
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField2
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField3
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField4
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField5
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = strOptField6
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Item Weight"
                dtInf.Rows.Add(Row)

                Row = dtInf.NewRow
                Row(0) = "Volumetric Weight"
                dtInf.Rows.Add(Row)
            End If

            'Aggiorno il dataGrid
            fgInformation.DataSource = dtInf

            ' Binding happens only at the end of the Try block, so a failure earlier leaves the
            ' grids showing their previous tables.
            fgNotes.DataSource = dtNotes
            fgExtendedDesc.DataSource = dtExtendedDesc

        Catch ex As Exception
            ' The error is shown and handled here. The method returns normally, so callers cannot
            ' tell the refresh failed.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closing sits in its own Try with an empty Catch, so a failure to close cannot
                ' raise a new exception out of Finally.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills the files list view from tblInvF for the current part number, sorted by file name. It
    ''' shows name, modified time, type, size in KB, user, an image for the bitEnc flag, and the
    ''' attach-on category name.
    ''' </summary>
    Private Sub RefreshFiles()
        Try
            ' BeginUpdate stops repainting while items are added. The matching EndUpdate is in
            ' Finally, so it still runs if the query fails.
            lvwFiles.BeginUpdate()
            lvwFiles.Items.Clear()

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSQL As String = "SELECT strFileName, dteModified, strType, intSize, strUserName, bitEnc, intAttachOn FROM tblInvF WHERE (strPartNumber = @SQstrPartNumber)"
            ' Index 0 means no filter. Any other index is used directly as the intAttachOn value,
            ' so index 2 filters intAttachOn = 2, and the combo order has to match the stored
            ' values.
            If Me.cboDocTypes.SelectedIndex > 0 Then
                strSQL &= " AND intAttachOn = @SQintAttachOn"
            End If
            strSQL &= " ORDER BY strFileName"
            Dim cmd As New SqlClient.SqlCommand(strSQL, cn)
            cmd.Parameters.AddWithValue("@SQstrPartNumber", Me.txtNumber.Text)
            If Me.cboDocTypes.SelectedIndex > 0 Then
                cmd.Parameters.AddWithValue("@SQintAttachOn", Me.cboDocTypes.SelectedIndex)
            End If

            ' Columns are read by position, so the order of the SELECT list above must not change
            ' without updating these indexes.
            Using drFilelist As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While drFilelist.Read
                    Dim x As ListViewItem = Me.lvwFiles.Items.Add(CStr(drFilelist(0)))
                    ' GENERAL DATE is a named format that includes both date and time.
                    x.SubItems.Add(Format(CDate(drFilelist(1)), "GENERAL DATE"))
                    x.SubItems.Add(CStr(drFilelist(2)))
                    Dim FileSize As Int64 = CLng(drFilelist(3))
                    ' Dividing with / gives a Double, and CLng rounds it to the nearest whole
                    ' number with ties to even. 1536 bytes shows 2 KB, 2560 bytes shows 2 KB, and
                    ' 500 bytes shows 0 KB.
                    FileSize = CLng(FileSize / 1024)
                    x.SubItems.Add(Format(FileSize, "#,##0") & " KB")
                    x.SubItems.Add(CStr(drFilelist(4)))
                    ' Files with bitEnc false get image 0 and all others get image 1.
                    If CBool(drFilelist(5)) = False Then
                        x.ImageIndex = 0
                    Else
                        x.ImageIndex = 1
                    End If
                    ' intAttachOn is shown as its enum member name with underscores replaced by
                    ' spaces. A value with no matching member makes GetName return Nothing, the
                    ' Replace call then throws, and the Catch shows the error with the rows added
                    ' so far.
                    x.SubItems.Add(System.Enum.GetName(GetType(NorreLio.Palladium.Common.Settings.mEntEnums.PL_AttachInvFilesOn), CInt(drFilelist(6))).Replace("_", " "))

                End While
                drFilelist.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally
            ' Finally restores painting, then clears the selection. The e-mail button therefore
            ' always ends disabled until the user selects a file.
            lvwFiles.EndUpdate()
            lvwFiles.SelectedItems.Clear()
            Me.btnFEmail.Enabled = lvwFiles.SelectedItems.Count > 0

            Try
                ' The connection is closed the same way as in RefreshInformation, ignoring any
                ' error from Close.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
