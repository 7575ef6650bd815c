Imports NorreLio.Palladium.Common.Tax
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

#Region " ** Constants ** "

    Private Const DefaultPricelist As String = "REGULAR"


#End Region


    Private Sub flxSales_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.CellButtonClick

        'Clicking the "..." button within a cell will cause this event to trigger. The column specifies which one was clicked
        'When the "..." button for specifying an item number is clicked, the picker will be shown (this code will be triggered).
        'When an item is then selected within the item picker's currently placed grid, the Details/"grid info" for the item will be calculated.
        'The details for the item is then placed into the same row on the FreeHand quote grid as the button that was clicked.
        'Then, the FlxAfterEdit funtion is called, as the placement of the details replaces a grid value, and so it acts like a grid edit.
        'Then, at the end of this function call ValidateGridAddNewIfNeeded to see if we have a need to put another blank line on the grid.

        If Len(cboCurrencyCodes.Text) = 0 And PL_MulticurrencyEnabled = True Then
            ' Cancelling stops the cell button action, so no picker opens until a currency is
            ' chosen.
            e.Cancel = True
            Exit Sub                                                            'Check for currency when multi currency is enabled
        End If

        Try
            If e.Col = 1 Then
                'Lookup type was changed from "Items only" to "Item, Service, and Buyout recievables", per V8-2321
                Dim frmNewPart As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemServiceBuyout, , , , DefaultPricelist, txtCustNumber.Text, True)
                frmNewPart.ShowList = True
                frmNewPart.dteCurrentPricelist = dtpDocDate.Value

                Select Case frmNewPart.ShowDialog(Me)
                    Case System.Windows.Forms.DialogResult.OK
                        PopulateResultsToGrid(e.Row, e.Col, frmNewPart)
                        frmNewPart.Dispose()
                    Case Else
                        frmNewPart.Dispose()
                        flxSales.Focus()
                        ' The cursor passes through column 2 before landing on column 1 of the
                        ' last row, and both calls are kept in this order.
                        flxSales.Select(flxSales.Rows.Count - 1, 2, True)       'Added to fix a highlight bug, Select one run up on column 2
                        flxSales.Select(flxSales.Rows.Count - 1, 1, True)       'Added to fix a highlight bug.
                End Select

            ElseIf e.Col = 2 Then                                               'Location Picker

                ' A location can only be picked once the row has an item.
                If Len(CStr(flxSales.Item(e.Row, 1))) = 0 Then Exit Sub
                Dim oItemType As Integer = 0

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim cmd2 As New SqlClient.SqlCommand("SELECT intType FROM tblInv (NOLOCK) WHERE strPartNumber = @SQPart", cn)
                    cmd2.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(e.Row, 1)))
                    ' ExecuteScalar returns Nothing when the part has no row, and CInt turns that
                    ' into 0. A null type is left at 0 too, so both are treated as type 4 below.
                    Dim oTypeValue As Object = cmd2.ExecuteScalar
                    If Not IsDBNull(oTypeValue) Then oItemType = CInt(oTypeValue)

                    If oItemType = 0 Then oItemType = 4                 ' Default to BuyOut if Null is Encountered on a Purchasable Item

                Catch ex As Exception
                    'Show Error to the user
                    ErrorDialog.Show(ex, Me)
                    Exit Sub
                Finally
                    'housekeeping
                    Try
                        ' This runs on the error path too, so the shared connection is closed
                        ' after each lookup.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

                Dim frmPickLVW As New frmInvLocationPicker(flxSales.Item(e.Row, 1), True, oItemType) 'Pck#30065

                Select Case frmPickLVW.ShowDialog(Me)
                    Case System.Windows.Forms.DialogResult.OK
                        ' OK is taken to mean one location is selected. The choice is also kept as
                        ' the default inventory location.
                        flxSales.Item(e.Row, 2) = frmPickLVW.lvwInventory.SelectedItems(0).Text
                        strDefaultInvLocation = frmPickLVW.lvwInventory.SelectedItems(0).Text                   ' Variable Added to Pass selected default Inv Location from Freehand Quote
                        ' Section added to Populate Location on same kit component item on change of item in the Top Level
                        If flxSales.Item(e.Row, 55) IsNot Nothing Then
                            ' Row 0 is the header. Rows flagged in column 50 that share this row's
                            ' column 55 value get a location worked out from the one just picked.
                            For i As Integer = 1 To flxSales.Rows.Count - 1
                                If CBool(flxSales.Item(i, 50)) And flxSales.Item(i, 55) = flxSales.Item(e.Row, 55) Then
                                    flxSales.Item(i, 2) = FetchInvLocation(CStr(flxSales.Item(i, 1)), True, CStr(flxSales.Item(e.Row, 2)))
                                End If
                            Next
                        End If
                End Select

            ElseIf e.Col = 3 Then                                               'Extended Description

                Dim frmExtDesc As New frmExtendedDescription

                'Populate current description from grid to frmExtDesc
                frmExtDesc.txtExtendedDesc.HtmlText = CStr(flxSales.Item(e.Row, 45))

                'Load the ext. description form, and then re-populate the extended description in the grid from form
                If frmExtDesc.ShowDialog(Me) = DialogResult.OK Then
                    flxSales.Item(e.Row, 45) = CStr(frmExtDesc.txtExtendedDesc.HtmlText)
                End If

            ElseIf e.Col = 8 Then                                               ' Clicked on the Amount to Open the Price Picker

                ' A price can only be picked once the row has an item.
                If Len(CStr(flxSales.Item(e.Row, 1))) = 0 Then Exit Sub

                Dim frmSAPrice As New frmSalesPrice

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' Sorting by selling price descending puts the highest price first in the
                    ' picker. A price list with several date rows can appear more than once.
                    Dim cmd As New SqlClient.SqlCommand("SELECT tblInvPrice.strPricelist " & _
                                                              ",tblInvPrice.decSelling " & _
                                                              ",tblPricelists.intPriceListType " & _
                                                              ",tblPriceListsByDate.dteStartDate " & _
                                                              ",tblPriceListsByDate.dteFinishDate " & _
                                                        "FROM tblInvPrice (NOLOCK) " & _
                                                        "INNER JOIN tblPricelists (NOLOCK) ON tblInvPrice.strPricelist = tblPricelists.strPricelist " & _
                                                        "AND tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID " & _
                                                        "INNER JOIN tblPriceListsByDate (NOLOCK) ON tblPriceListsByDate.uidPriceBasedID = tblPricelists.uidPriceBasedID " & _
                                                        "WHERE (tblInvPrice.strPartNumber = @SQPart) " & _
                                                        "ORDER BY tblInvPrice.decSelling DESC", cn)

                    cmd.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(e.Row, 1)))

                    Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        While dr.Read = True

                            ' When the quote currency differs from the home currency, price lists
                            ' of type 1 are left out.
                            If Not (PL_MulticurrencyEnabled = True And StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, vbTextCompare) <> 0 And CInt(dr.Item(2)) = 1) Then
                                Dim dteStartPeriod As DateTime = Convert.ToDateTime(dr.Item(3))
                                Dim dteEndPeriod As DateTime = Convert.ToDateTime(dr.Item(4))
                                Dim compareDate As DateTime = dtpDocDate.Value

                                ' A price list is offered only when the document date falls within
                                ' its start and finish dates, inclusive at both ends.
                                If DateTime.Compare(compareDate, dteStartPeriod) >= 0 Then      ' if compareDate>= dteStartPeriod
                                    If DateTime.Compare(compareDate, dteEndPeriod) <= 0 Then      ' if compareDate<= dteEndPeriod
                                        With frmSAPrice.lvwPrices.Items.Add(CStr(dr.Item(0)))

                                            If PL_MulticurrencyEnabled = True And StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, vbTextCompare) <> 0 Then
                                                Dim decAmount As Decimal = CType(dr.Item(1), Decimal)

                                                ' A zero rate is replaced by 1 before dividing, and
                                                ' the change is written to the header control, not
                                                ' only to this price.
                                                If nudExchange.Value = 0 Then
                                                    nudExchange.Value = 1
                                                End If

                                                ' The list price is in home currency and is divided
                                                ' by the rate. For example, 100.00 at rate 1.25
                                                ' gives 80.00.
                                                decAmount = (decAmount / nudExchange.Value)
                                                ' Converted prices are rounded to 2 decimals but
                                                ' shown with 4, for example "80.0000". Home-currency
                                                ' prices keep all 4 decimals.
                                                decAmount = Math.Round(decAmount, 2)

                                                .SubItems.Add(Format(CType(decAmount, Decimal), "#,##0.0000"))

                                            Else

                                                .SubItems.Add(Format(CType(dr.Item(1), Decimal), "#,##0.0000"))
                                            End If
                                        End With
                                    End If
                                End If
                            End If
                        End While
                        dr.Close()
                    End Using
                Catch ex As Exception
                    'Show Error to the user
                    ErrorDialog.Show(ex, Me)
                    Exit Sub
                Finally
                    'housekeeping
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

                'Load form if items are selected
                If frmSAPrice.lvwPrices.Items.Count > 0 Then
                    'Load the price picker form and only set the price if the user clicks OK
                    If frmSAPrice.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                    ' The price is parsed back from the formatted list text, so converted prices
                    ' carry the 2-decimal rounding. FlxAfterEdit then recalculates the line as if
                    ' column 8 had been typed.
                    flxSales.Item(e.Row, 8) = CDec(frmSAPrice.lvwPrices.SelectedItems(0).SubItems(1).Text) 'Pck#33869
                    FlxAfterEdit(8, e.Row)
                End If

            ElseIf e.Col = 10 Then 'Clicked on the Tax Code column to open the Tax Code Picker

                Dim frmTaxCodeLine As New frmTaxCodePicker

                ' oTaxCodes must already be loaded. Its codes fill the picker in index order.
                For i As Integer = 0 To oTaxCodes.Count - 1
                    With frmTaxCodeLine.lvwTaxCode.Items.Add(oTaxCodes.Code(i).Code)
                        .SubItems.Add(oTaxCodes.Code(i).Description)
                    End With
                Next

                'Load the tax code picker form and only reload tax info if the user clicks OK

                If frmTaxCodeLine.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                flxSales.Item(e.Row, 10) = frmTaxCodeLine.lvwTaxCode.SelectedItems(0).Text

                ' Column 13 holds the clTaxLine object for this row. Columns 10 and 11 are display
                ' values taken from it.
                Dim oTaxline As clTaxLine = CType(flxSales.Item(e.Row, 13), clTaxLine)

                oTaxline.InputTaxCode = frmTaxCodeLine.lvwTaxCode.SelectedItems(0).Text

                'Report line total
                If Not oTaxline.LineNotValid Then flxSales.Item(e.Row, 11) = oTaxline.ReturnTotalTax

                'Calc our meter pricing
                CalcContractPricing()

            ElseIf e.Col = 11 Then 'Clicked on the Tax Total column to open the tax line form

                ' The row quantity from column 4 is passed to the tax line form.
                Dim frmTaxDetailedLine As New frmTaxLine(CDec(flxSales.Item(e.Row, 4)))
                Dim oTaxline As clTaxLine = CType(flxSales.Item(e.Row, 13), clTaxLine)

                For i As Integer = 0 To oTaxline.Count - 1

                    Dim drNewRow As C1.Win.C1FlexGrid.Row
                    drNewRow = frmTaxDetailedLine.flxTaxLine.Rows.Add
                    drNewRow.Item(0) = oTaxline.DetailLine(i).DefinitionName
                    Select Case oTaxline.DetailLine(i).Status
                        Case modTxFunctions.PL_TaxStatus.Exempt
                            drNewRow.Item(1) = "Exempt"
                        Case modTxFunctions.PL_TaxStatus.NonTaxable
                            drNewRow.Item(1) = "Non Taxable"
                        Case modTxFunctions.PL_TaxStatus.Taxable
                            drNewRow.Item(1) = "Taxable"
                    End Select
                    drNewRow.Item(2) = oTaxline.DetailLine(i).Rate
                    drNewRow.Item(3) = oTaxline.DetailLine(i).Included
                    drNewRow.Item(4) = oTaxline.DetailLine(i).ItemIsExempt
                    drNewRow.Item(5) = oTaxline.DetailLine(i).SourceIsExempt
                    drNewRow.Item(6) = oTaxline.DetailLine(i).ReturnTaxAmount
                Next

                'Load the Tax Line form and only reload tax info if the user clicks OK
                If frmTaxDetailedLine.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                'Remove the re-calculated tax amount placed in the header from the tax object 
                'and put the clean TotalTax in the Freehand Grid (this section adopted from modules frmSalesBase_TaxLine)
                For i As Integer = 0 To oTaxline.Count - 1
                    ' This reads grid row i + 1 for detail line i, so it relies on the rows added
                    ' above following one header row in the same order.
                    oTaxline.DetailLine(i).EnterTaxAmount = CDec(frmTaxDetailedLine.flxTaxLine.Item(i + 1, 6))
                Next
                ' Column 11 is updated only when the tax line is valid. Otherwise it keeps its
                ' previous total.
                If Not oTaxline.LineNotValid Then flxSales.Item(e.Row, 11) = oTaxline.ReturnTotalTax

                'Calc our meter pricing
                CalcContractPricing()

            ElseIf e.Col = 35 Then                                  ' Add 'Prime Vendor' Picker to 'Prime Vendor/Prime Vendor Price' Column
                ' Non-stock items pick from all vendors and leave column 6 alone. Stocked items
                ' pick from that part's vendors, and the vendor price, rounded to 2 decimals,
                ' overwrites column 6.
                If CheckNonStockItem(flxSales.Item(e.Row, 1)) Then
                    Dim frmVendorPicker1 As New frmVendorPickerNew(True)
                    If frmVendorPicker1.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                    flxSales.Item(e.Row, e.Col) = frmVendorPicker1.strVendNumberPicked
                Else
                    Dim frmInvVdrPicker As New frmInvVendorPicker
                    frmInvVdrPicker.strPartNumber = flxSales.Item(e.Row, 1)
                    If frmInvVdrPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                    flxSales.Item(e.Row, e.Col) = frmInvVdrPicker.strInvVendNumberPicked
                    decVendorPrice = Math.Round(frmInvVdrPicker.decInvVendPrice, 2)
                    flxSales.Item(e.Row, 6) = decVendorPrice
                End If
                ' The flag is cleared before the check so a previous vendor's mismatch does not
                ' carry over to the new one.
                flxSales.Item(e.Row, 38) = False                    'reset Currency Code Check

                ' Currencies are compared only when a vendor is set and the quote has a customer.
                If Len(flxSales.Item(e.Row, 35)) > 0 And Len(txtCustNumber.Text) > 0 Then
                    'get customer and vendor currency codes.Compare only if quote is linked to customer
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        Dim blnHasSameCurrencyCode As Boolean
                        ' A True result means the vendor and customer currencies differ, which
                        ' sets the flag and shows the warning.
                        blnHasSameCurrencyCode = CheckCurrencyCodeDiffers(e.Row)

                        If blnHasSameCurrencyCode = True Then                       ' SO Line Selected Item Vendor has different currency code from the Customer
                            flxSales.Item(e.Row, 38) = True
                            MessageBox.Show("The currency code of the " & PL_NameVendors & " is not the same as the currency code of the " & PL_NameCustomer & ". The default " & PL_NameVendors & " price will be used for the Purchase Order Creation and the Price on the Freehand Quote will be used for reference purposes only.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If

                    Catch ex As Exception
                        'Show Error to the user
                        ErrorDialog.Show(ex, Me)
                        Exit Sub
                    Finally
                        'housekeeping
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                End If
            End If

        Catch ex As Exception
            ' Any exception that escapes a branch clears the whole row's content and puts the
            ' cursor back on column 1. Branches that catch their own database errors and exit
            ' never reach this.
            flxSales.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)        'Added to backout a grid line if Cancel is pressed on the form, per Vista%4045.
            flxSales.Select(e.Row, 1, True)
        Finally
            ' This runs after every exit inside the Try, including the early Exit Sub paths and a
            ' cancelled picker. It does not run for the missing-currency cancel above.
            ValidateGridAddNewIfNeeded()
        End Try
    End Sub

    Private Sub PopulateResultsToGrid(Row As Integer, Col As Integer, Form As frmInvPickerNew)

        Dim decQuantity As Decimal

        ' Committing the pending cell edit first keeps it from landing in the row after it has
        ' been cleared.
        flxSales.FinishEditing(True)        'Dev-11902 Add finish editing so the last selected data gets put into the row (an edit event is triggered).

        decQuantity = 1                                                        'Initialize quantity to 1.

        Dim intItemCount As Integer = Form.SelectedItems.Count      'Get the total number of items being loaded

        ' Loop through the selected items and place each one on a quote line
        For Each item As frmInvPickerNew.SelectedItem In Form.SelectedItems

            ' Clearing first stops values from the row's previous item from leaking into the new
            ' one.
            flxSales.Rows.Item(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)      'Added to free up many left over values from old lines in ListViewForm
            flxSales.Item(Row, Col) = item.ItemCode
            flxSales.Item(Row, 2) = item.ItemDescription
            ' Item defaults are loaded before the quantity is set, so the FlxAfterEdit on column 4
            ' below prices against the loaded item.
            Me.FlxAfterEdit(Col, Row)
            decQuantity = item.Quantity
            ' The upsell quantity keeps the picker's raw value, which can be 0. The grid quantity
            ' is raised to 1.
            decQuantityUpsell = decQuantity
            If decQuantity = 0 Then decQuantity = 1
            flxSales.Item(Row, 4) = decQuantity
            If intItemCount = 1 And decQuantity = 1 Then        'If quantity is 1 on only 1 line, set Boolean =True(False normally)
                blnUpsellItemLoad = True                        'This helps set the price of the part on our upsell form each time an item is selected.
            End If
            Me.FlxAfterEdit(4, Row)                             'Used to calc prices on Line Item based on quantity
            ' The flag is true only during the single FlxAfterEdit call above, and only for one
            ' selected item with quantity 1.
            blnUpsellItemLoad = False
            If intItemCount > 1 Then
                ' With several items, each one after the first goes on the grid's last row, on the
                ' assumption that the edit above left a blank row there.
                Row = flxSales.Rows.Count - 1                   'Go down one line and populate it
            End If
        Next item

        ' This selects the quantity of the last row that was filled.
        flxSales.Select(Row, 4, True)                               'Select quantity field

    End Sub

    Private Sub flxSales_GotFocus(sender As Object, e As EventArgs) Handles flxSales.GotFocus
        ' The vendor message shows only while the grid has focus.
        lblVendorShowMsg.Visible = True
    End Sub

    Private Sub flxSales_LostFocus(sender As Object, e As EventArgs) Handles flxSales.LostFocus
        lblVendorShowMsg.Visible = False
    End Sub

    Private Sub flxSales_RowColChange(sender As Object, e As EventArgs) Handles flxSales.RowColChange
        ' Row 0 is the header, so the buttons are left unchanged there.
        If flxSales.Row >= 1 Then
            ' An empty column 39 becomes 0, which keeps the image button disabled.
            btnViewImages.Enabled = CInt(flxSales(flxSales.Row, 39)) > 0    ' DEV-11875
            ' This first enables BOM loading based on the user setting alone. The lookup below can
            ' then disable it.
            btnLoadBOM.Enabled = Not IsNothing(flxSales.Item(flxSales.Row, 1)) And PL_oCurrentUser.ARSoftBOMConfiguration = True

            If Not String.IsNullOrWhiteSpace(flxSales.Item(flxSales.Row, 1)) Then
                ' The connection is left as it was found: it is closed again only when it was
                ' opened here, since this event also fires while other code is using it.
                Dim blnCnOpen As Boolean = (cn.State = ConnectionState.Open)
                Try
                    If Not blnCnOpen Then cn.Open()
                    ' Only the first matching row is read. It matches either the row's location or a
                    ' row with no location.
                    Dim cmd As New SqlClient.SqlCommand("SELECT intType, bitAutoBuild, ISNULL(intGLRevenue,0), bitAutoBuildSameLoc, bitAllowAdjustKitCompOnDoc FROM fnTblInvForLocJoin() tblInv LEFT JOIN tblInvExt (NOLOCK) ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName LEFT JOIN tblAccountSets (NOLOCK) ON  tblInvExt.strAcctSet = tblAccountSets.strAcctSet WHERE tblInv.strPartNumber = @SQPartNumber AND (tblInv.strLocName = @SQstrLocName OR tblInv.strLocName IS NULL)", cn)
                    cmd.Parameters.AddWithValue("@SQPartNumber", flxSales.Item(flxSales.Row, 1))
                    cmd.Parameters.AddWithValue("@SQstrLocName", flxSales.Item(flxSales.Row, 2))
                    Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        'If we don't have any resultset
                        If Not dr.HasRows Then
                            btnLoadBOM.Enabled = False
                            Exit Sub
                        End If
                        dr.Read()
                        ' BOM loading is allowed only for auto-build items, and only under the same
                        ' item and user conditions as above.
                        If dr.Item("bitAutoBuild") Then
                            btnLoadBOM.Enabled = Not IsNothing(flxSales.Item(flxSales.Row, 1)) And PL_oCurrentUser.ARSoftBOMConfiguration = True
                        Else
                            btnLoadBOM.Enabled = False
                        End If
                        dr.Close()
                    End Using
                Catch ex As Exception
                    'Show Error to the user
                    ErrorDialog.Show(ex, Me)
                Finally
                    'housekeeping
                    Try
                        If Not blnCnOpen AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If
        End If
    End Sub

End Class
End Namespace
