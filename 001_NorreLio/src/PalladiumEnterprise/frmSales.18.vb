' Handles the button cells of the sales line grid flxSales on frmSales. It branches on the clicked
' column, opens the matching picker or editor dialog, and writes the result back into the row.
' Grid cells carry more than text: column 14 holds the line's clTaxLine, and each row's UserData
' holds its clSerialNumbers entries. Database lookups share the form connection cn, which is
' opened before each query and closed in a Finally block. Every button path ends in
' ValidateGridAddNewIfNeeded, so the grid is checked for a new entry row after each click.
Imports NorreLio.Palladium
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.BusinessService
Imports Palladium.ViewModels
Imports NorreLio.Palladium.Api.Responses
Imports NorreLio.Palladium.Common.MathUtils
Imports NorreLio.Palladium.Common.Masters
Imports NorreLio.Palladium.Api.Primitives
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the location last chosen through the column 3 location button. It is assigned there
    ''' and not read anywhere in this handler.
    ''' </summary>
    Public strDefaultInvLocation As String
    ''' <summary>
    ''' Cleared before a location or bin change on a line. Nothing in this handler sets it to True.
    ''' </summary>
    Private blnSerialNumberAssigned As Boolean



    ''' <summary>
    ''' Does nothing, not even the final grid validation, until a customer number is entered. The
    ''' branch taken depends only on the clicked column index: 1 item, 2 extended description, 3
    ''' location, 4 dimensions, 5 bin, 8 price, 11 tax code, 12 tax detail and 42 serials.
    ''' </summary>
    Private Sub flxSales_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.CellButtonClick
        If Len(txtCustNumber.Text) <> 0 Then
            Try
                If e.Col = 1 Then
                    ' In the picking-pack and time-better-pricing processing modes, a filled item
                    ' cell with blnGridInvExists set clears that flag and skips the picker once.
                    ' The next click opens the picker as usual.
                    If ReferenceProcessDocsSales = Global.NorreLio.Palladium.Common.Settings.mEnums.PL_Processing.PL_Picking_Pack Or ReferenceProcessDocsSales = Global.NorreLio.Palladium.Common.Settings.mEnums.PL_Processing.PL_Time_Better_Pricing Then
                        If Len(flxSales(e.Row, e.Col)) > 0 And blnGridInvExists = True Then
                            blnGridInvExists = False
                            Exit Sub
                        End If
                    End If
                    ' When the row's serial or lot state forbids a change, the pending edit is
                    ' finished with cancel set to True and no picker opens.
                    If AllowSerialLotRowChange(e.Row) = False Then
                        flxSales.FinishEditing(True)
                        Exit Sub
                    End If
                    Dim strFilterCustNum As String = txtCustNumber.Text
                    ' A customer remembered from an earlier picker session overrides the header
                    ' customer as the picker's filter.
                    If strPickerCustomer <> "" Then strFilterCustNum = strPickerCustomer
                    Dim frmNew As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemServiceAndJournal, "",
                                    strAutoSearch, True, strCustomerPricelist, strFilterCustNum, True, False, "", False, "")
                    frmNew.dteCurrentPricelist = dtpDocDate.Value
                    ' The auto-search text seeds only this one picker and is cleared right after
                    ' being passed to it.
                    strAutoSearch = ""
                    frmNew.ShowList = True
                    If frmNew.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
                        frmNew.Dispose()
                        flxSales.Focus()
                        ' On cancel the cursor is moved to column 3 of the last grid row and then
                        ' to its item column, where it ends.
                        flxSales.Select(flxSales.Rows.Count - 1, 3, True)
                        flxSales.Select(flxSales.Rows.Count - 1, 1, True)
                        Exit Sub
                    Else
                        strPickerCustomer = frmNew.cboFilterCustVendNum.Text 'remember when refreshing the picker append new default cust
                    End If
                    ' Reached only on OK. The picked item is written into the row, then both
                    ' grid-entry flags are cleared so the next entry starts fresh.
                    PopulateResultsToGrid(e.Row, e.Col, frmNew)
                    frmNew.Dispose()
                    blnGridEntered = False
                    blnGridInvExists = False

                ElseIf e.Col = 3 Then
                    ' A location can only be picked for a line that already has an item. The
                    ' line's column 15 journal type is passed to the picker.
                    If Len(flxSales(e.Row, 1)) = 0 Then Exit Sub
                    If AllowSerialLotRowChange(e.Row) = False Then Exit Sub
                    Dim frmLocation As New frmInvLocationPicker(flxSales(e.Row, 1), True, flxSales(e.Row, 15), False)
                    ' Cancelling leaves the row's location unchanged.
                    If frmLocation.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then frmLocation.Dispose() : Exit Sub

                    ' This relies on an OK result meaning one item is selected. With none
                    ' selected, the indexer throws and the Catch reports the error.
                    flxSales(e.Row, 3) = frmLocation.lvwInventory.SelectedItems(0).Text
                    strDefaultInvLocation = frmLocation.lvwInventory.SelectedItems(0).Text
                    frmLocation.Dispose()
                    ' Warehouse details are refreshed first, and then the location change is
                    ' applied to the clicked row.
                    GetWarehouseDetails(e.Row)
                    FetchLocationChange(e.Row)

                    'Check for any other lines in grid that are the same inv, if so then change location if they are bin enabled. If not change quantity - and also set binqty to zero
                    If flxSales(e.Row, 80) IsNot Nothing Then
                        ' Every grid row is scanned, including the clicked one. Each row whose
                        ' column 73 flag is set and whose column 80 value matches the clicked
                        ' row's gets its location from FetchInvLocation, based on the newly chosen
                        ' location, and then its own location change applied.
                        For i1 As Integer = 1 To flxSales.Rows.Count - 1
                            If CBool(flxSales(i1, 73)) And flxSales(i1, 80) = flxSales(e.Row, 80) Then
                                flxSales(i1, 3) = FetchInvLocation(flxSales(i1, 1), True, flxSales(e.Row, 3), False)
                                FetchLocationChange(i1)
                            End If
                        Next
                    End If


                    ' Stock checks run only for invoices and credit notes. Bin items are gathered
                    ' for non-kit lines only, while the serial flag reset and the quantity check
                    ' apply to every line type.
                    If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                        'If kit then always refresh, as estimated components may be on line, and these need reserving
                        If CInt(flxSales(e.Row, 15)) <> Global.NorreLio.Palladium.Common.Settings.mEnums.InvJournalType.PL_Kit_Master Then getAllBinItems(flxSales(e.Row, 1), flxSales(e.Row, 3), flxSales(e.Row, 82), flxSales(e.Row, 15), txtDocNumber.Text)
                        blnSerialNumberAssigned = False
                        CheckQuantityAvailable(e.Row)
                    End If

                    ' A row without a clSerialNumbers object in its UserData skips all serial
                    ' handling.
                    If CBool(flxSales(e.Row, 43)) Then ' IF Serial or Lot Rack Line Repopulate Serial Numbers If Unassigned
                        Dim SerialDetails As clSerialNumbers = CType(CType(flxSales.Rows(e.Row), C1.Win.C1FlexGrid.RowCol).UserData, clSerialNumbers)
                        If SerialDetails IsNot Nothing Then
                            ' The first entry's OldLocation decides the direction. If it is
                            ' non-empty, assignments were set aside by an earlier location change
                            ' and may be restored. If it is empty, the current assignments are set
                            ' aside now.
                            If SerialDetails.Item(0).OldLocation.Length > 0 Then
                                'a serial or rack was entered on the line as if it is assigned and the line has not been split
                                If StrComp(SerialDetails.Item(0).OldLocation, CStr(flxSales(e.Row, 3)), CompareMethod.Text) = 0 Then
                                    Dim TotalQty As Decimal = 0
                                    'Handle case where multiple serials have been selected for a single location and the location is changed. There will be multiple serials listed on the one line
                                    flxSales(e.Row, 42) = "Assigned"
                                    'put back
                                    For i1 As Integer = 1 To SerialDetails.Count
                                        ' Each entry's saved values become current again. The
                                        ' saved fields are then reset to a blank serial and
                                        ' location, quantity 1 and the current time, ready for the
                                        ' next set-aside.
                                        SerialDetails.Item(i1 - 1).SerialNumber = SerialDetails.Item(i1 - 1).OldSerialNumber
                                        SerialDetails.Item(i1 - 1).Location = SerialDetails.Item(i1 - 1).OldLocation
                                        SerialDetails.Item(i1 - 1).Quantity = SerialDetails.Item(i1 - 1).OldQuantity
                                        SerialDetails.Item(i1 - 1).ExpiryDate = SerialDetails.Item(i1 - 1).OldExpiryDate
                                        SerialDetails.Item(i1 - 1).LastDoc = SerialDetails.Item(i1 - 1).OldLastDoc
                                        SerialDetails.Item(i1 - 1).LastStatus = SerialDetails.Item(i1 - 1).OldLastStatus
                                        SerialDetails.Item(i1 - 1).SerialLotType = SerialDetails.Item(i1 - 1).OldSerialLotType
                                        SerialDetails.Item(i1 - 1).LineNumber = SerialDetails.Item(i1 - 1).OldLineNumber
                                        SerialDetails.Item(i1 - 1).OldSerialNumber = ""
                                        SerialDetails.Item(i1 - 1).OldLocation = ""
                                        SerialDetails.Item(i1 - 1).OldQuantity = 1
                                        SerialDetails.Item(i1 - 1).OldExpiryDate = DateTime.Now
                                        SerialDetails.Item(i1 - 1).OldLastDoc = ""
                                        SerialDetails.Item(i1 - 1).OldLastStatus = Nothing
                                        SerialDetails.Item(i1 - 1).OldSerialLotType = Nothing
                                        SerialDetails.Item(i1 - 1).OldLineNumber = Nothing
                                        ' Quantity now holds the restored value, so TotalQty sums
                                        ' the restored quantities of all entries.
                                        TotalQty = TotalQty + SerialDetails.Item(i1 - 1).Quantity
                                    Next
                                    'Set the quantity back to the total serialed
                                    If Not TotalQty = CDec(flxSales(e.Row, 4)) Then
                                        ' Example: three serials each restored with quantity 1
                                        ' give TotalQty 3. A line showing 1 in column 4 becomes 3,
                                        ' while one already showing 3 is left as is.
                                        flxSales(e.Row, 4) = TotalQty
                                    End If

                                End If
                            Else
                                flxSales(e.Row, 42) = "Unassigned"
                                ' Stays 1 if the lookup throws, so entries then get quantity 1.
                                Dim SerialLotType As Integer = 1
                                Try
                                    If cn.State <> ConnectionState.Open Then cn.Open()
                                    ' The inner join returns no row for a part without a serial
                                    ' type. ExecuteScalar then yields Nothing, which becomes 0 on
                                    ' assignment to the Integer.
                                    Dim cmdQD As New SqlClient.SqlCommand("SELECT ISNULL(tblInvSerialTypes.intType,0) FROM tblInv INNER JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInv.strPartNumber = @SQPart", cn)
                                    cmdQD.Parameters.AddWithValue("@SQPart", flxSales(e.Row, 1))
                                    SerialLotType = cmdQD.ExecuteScalar
                                Catch ex As Exception
                                    ErrorDialog.Show(ex, CType(Me, System.Windows.Forms.Form), False)
                                Finally
                                    Try
                                        ' Errors while closing are swallowed so they cannot
                                        ' replace the lookup's own result or error.
                                        If cn.State <> ConnectionState.Closed Then cn.Close()
                                    Catch
                                    End Try
                                End Try
                                'put back
                                For i1 As Integer = 1 To SerialDetails.Count
                                    ' Current values are copied into the Old fields before being
                                    ' blanked. A later move back to OldLocation can then restore
                                    ' them through the branch above.
                                    SerialDetails.Item(i1 - 1).OldSerialNumber = SerialDetails.Item(i1 - 1).SerialNumber
                                    SerialDetails.Item(i1 - 1).OldLocation = SerialDetails.Item(i1 - 1).Location
                                    SerialDetails.Item(i1 - 1).OldQuantity = SerialDetails.Item(i1 - 1).Quantity
                                    SerialDetails.Item(i1 - 1).OldExpiryDate = SerialDetails.Item(i1 - 1).ExpiryDate
                                    SerialDetails.Item(i1 - 1).OldLastDoc = SerialDetails.Item(i1 - 1).LastDoc
                                    SerialDetails.Item(i1 - 1).OldLastStatus = SerialDetails.Item(i1 - 1).LastStatus
                                    SerialDetails.Item(i1 - 1).OldSerialLotType = SerialDetails.Item(i1 - 1).SerialLotType
                                    SerialDetails.Item(i1 - 1).OldLineNumber = SerialDetails.Item(i1 - 1).LineNumber
                                    SerialDetails.Item(i1 - 1).SerialNumber = ""
                                    SerialDetails.Item(i1 - 1).Location = ""
                                    ' Items whose serial type is DoNotAssignQuantities get a blank
                                    ' quantity of 0. Every other type gets 1 per entry.
                                    If SerialLotType = Global.NorreLio.Palladium.Common.Settings.mEntEnums.PL_SerialLotType.PL_DoNotAssignQuantities Then
                                        SerialDetails.Item(i1 - 1).Quantity = 0
                                    Else
                                        SerialDetails.Item(i1 - 1).Quantity = 1
                                    End If
                                    SerialDetails.Item(i1 - 1).ExpiryDate = DateTime.Now
                                    SerialDetails.Item(i1 - 1).LastDoc = ""
                                    SerialDetails.Item(i1 - 1).LastStatus = Nothing
                                    SerialDetails.Item(i1 - 1).SerialLotType = SerialLotType
                                    SerialDetails.Item(i1 - 1).LineNumber = Nothing
                                Next
                                ' Called after all entries are blanked and the line is marked
                                ' Unassigned.
                                RefreshSerialNumbers(e.Row)

                            End If
                        End If
                    End If

                    ' Runs for every location change that reaches this point, whether or not the
                    ' line is a serial or lot line.
                    LoadBOM(e.Row, True)

                ElseIf e.Col = 2 Then
                    '************** Extended Description

                    Dim frmNew As New frmExtendedDescription
                    ' Column 62 holds the extended description as HTML and is passed through the
                    ' editor as is. Cancelling keeps the old text.
                    frmNew.txtExtendedDesc.HtmlText = flxSales(e.Row, 62)
                    If frmNew.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then

                        Exit Sub
                    End If
                    flxSales(e.Row, 62) = frmNew.txtExtendedDesc.HtmlText


                ElseIf e.Col = 4 Then

                    Try

                        ' The shared connection is opened before LoadDimensions runs and is closed
                        ' in Finally whatever happens.
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        '************** Line Dimensions
                        LoadDimensions(e.Row)

                    Catch ex As Exception
                        ErrorDialog.Show(ex, CType(Me, System.Windows.Forms.Form), False)

                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try

                    End Try

                ElseIf e.Col = 8 Then
                    '*************** Selling Price
                    If Len(flxSales(e.Row, 1)) = 0 Then Exit Sub
                    ' Kit master lines cannot have a price picked here.
                    If CInt(flxSales(e.Row, 15)) = Global.NorreLio.Palladium.Common.Settings.mEnums.InvJournalType.PL_Kit_Master Then Exit Sub
                    Dim frmNew As New frmSalesPrice
                    Try

                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' Reads the active price lists holding a price for this part, highest
                        ' price first, with each list's start and finish dates.
                        Dim cmdPC As New SqlClient.SqlCommand("SELECT tblInvPrice.strPricelist ,tblInvPrice.decSelling ,tblPricelists.intPriceListType ,tblPriceListsByDate.dteStartDate ,tblPriceListsByDate.dteFinishDate FROM tblInvPrice INNER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist AND tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.uidPriceBasedID = tblPricelists.uidPriceBasedID INNER JOIN tblPriceData ON tblPriceData.strPricelist = tblPricelists.strPricelist WHERE (tblInvPrice.strPartNumber = @SQPart) AND tblPriceData.bitInactive = 0 ORDER BY tblInvPrice.decSelling DESC", cn)

                        cmdPC.Parameters.AddWithValue("@SQPart", CStr(flxSales(e.Row, 1)))

                        Using PriceRst As SqlClient.SqlDataReader = cmdPC.ExecuteReader

                            Do While PriceRst.Read
                                ' With multicurrency on and a customer currency different from the
                                ' home currency, rows whose price list type is 1 are skipped
                                ' without being listed.
                                If mSystemVariables.PL_MulticurrencyEnabled And StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And CInt(PriceRst(2)) = 1 Then
                                    'Some of the pricing details may not apply to the customer currency, so check price listed for this customer is good.
                                Else
                                    Dim dteStart As DateTime = Convert.ToDateTime(PriceRst(3))
                                    Dim dteEnd As DateTime = Convert.ToDateTime(PriceRst(4))
                                    ' A price list is shown only when the document date lies
                                    ' within its start and finish dates, both ends inclusive.
                                    If dtpDocDate.Value >= dteStart AndAlso dtpDocDate.Value <= dteEnd Then
                                        Dim Itm As ListViewItem = frmNew.lvwPrices.Items.Add(CStr(PriceRst(0)))
                                        If mSystemVariables.PL_MulticurrencyEnabled And StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                                            Dim decPrice As Decimal = PriceRst(1)
                                            ' A zero exchange rate is changed to 1 on the form
                                            ' itself before dividing. This avoids dividing by zero
                                            ' and also changes the header rate the user sees.
                                            If nudExchange.Value = 0 Then
                                                nudExchange.Value = 1
                                            End If
                                            ' Example: a home price of 100.00 at an exchange rate
                                            ' of 1.25 is listed as 80.00. The result is rounded to
                                            ' two decimal places.
                                            decPrice = decPrice / nudExchange.Value
                                            decPrice = Math.Round(decPrice, 2)
                                            Itm.SubItems.Add(Format(decPrice, "#,##0.00"))
                                        Else
                                            Itm.SubItems.Add(Format(CDec(PriceRst(1)), "#,##0.00"))
                                        End If
                                    End If
                                End If

                            Loop
                            PriceRst.Close()
                        End Using

                    Catch ex As Exception
                        ErrorDialog.Show(ex, CType(Me, System.Windows.Forms.Form), False)
                        Exit Sub
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try

                    End Try
                    ' Only OK continues. The price is parsed back from the displayed text with
                    ' thousands separators, so it carries at most two decimals.
                    If frmNew.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                    flxSales(e.Row, 8) = CDec(frmNew.lvwPrices.SelectedItems(0).SubItems(1).Text)
                    ' Column 8's after-edit handling then runs on the new price, as it would for a
                    ' typed value.
                    FlxAfterEdit(8, e.Row)

                ElseIf e.Col = 11 Then
                    'display list view of tax items

                    Dim frmNew As New frmTaxCodePicker
                    ' Every code in oTaxCodes is listed with its description.
                    For i1 As Integer = 0 To oTaxCodes.Count - 1
                        With frmNew.lvwTaxCode.Items.Add(oTaxCodes.Code(i1).Code)
                            .SubItems.Add(oTaxCodes.Code(i1).Description)
                        End With
                    Next
                    If frmNew.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                    flxSales(e.Row, 11) = frmNew.lvwTaxCode.SelectedItems(0).Text
                    ' The chosen code is also set on the line's tax object. Column 12 takes the
                    ' new total tax only while that object reports the line as valid.
                    Dim oTaxLines As clTaxLine = CType(flxSales(e.Row, 14), clTaxLine)
                    oTaxLines.InputTaxCode = frmNew.lvwTaxCode.SelectedItems(0).Text
                    If oTaxLines.LineNotValid = False Then
                        flxSales(e.Row, 12) = oTaxLines.ReturnTotalTax
                    End If

                    ' Contract pricing is recalculated before the margin. After-edit then runs for
                    ' margin column 10 first and price column 9 second.
                    CalcContractPricing()


                    'Trap and update margin %
                    flxSales(e.Row, 10) = GetLineMarginPercentage(e.Row, "", 0)

                    FlxAfterEdit(10, e.Row) 'ensures hdn value changes at same time as % margin value
                    FlxAfterEdit(9, e.Row) 'if margin has changed i.e. tax included in price then unit tax and price will change

                ElseIf e.Col = 12 Then

                    ' The editor is built with the row's column 39 value.
                    Dim frmNew As New frmTaxLine(CDec(flxSales(e.Row, 39)))


                    Dim oTaxLines As clTaxLine = CType(flxSales(e.Row, 14), clTaxLine)
                    For i1 As Integer = 0 To oTaxLines.Count - 1
                        ' The editor gets one row per tax detail, in the same order as the
                        ' details. A status other than the three handled here leaves the status
                        ' cell empty.
                        With frmNew.flxTaxLine.Rows.Add()
                            .Item(0) = oTaxLines.DetailLine(i1).DefinitionName
                            Select Case oTaxLines.DetailLine(i1).Status
                                Case modTxFunctions.PL_TaxStatus.PL_Exempt
                                    .Item(1) = "Exempt"
                                Case modTxFunctions.PL_TaxStatus.PL_NonTaxable
                                    .Item(1) = "Non Taxable"
                                Case modTxFunctions.PL_TaxStatus.PL_Taxable
                                    .Item(1) = "Taxable"
                            End Select
                            .Item(2) = oTaxLines.DetailLine(i1).Rate
                            .Item(3) = oTaxLines.DetailLine(i1).Included
                            .Item(4) = oTaxLines.DetailLine(i1).ItemIsExempt
                            .Item(5) = oTaxLines.DetailLine(i1).SourceIsExempt
                            .Item(6) = oTaxLines.DetailLine(i1).ReturnTaxAmount

                        End With
                    Next
                    If frmNew.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                    For i1 As Integer = 0 To oTaxLines.Count - 1
                        ' Editor rows start at 1, below its header row. So detail i1 takes its
                        ' entered amount from row i1+1, column 6.
                        oTaxLines.DetailLine(i1).EnterTaxAmount = CDec(frmNew.flxTaxLine.Item(i1 + 1, 6))
                    Next
                    'update grid
                    If oTaxLines.LineNotValid = False Then
                        flxSales(e.Row, 12) = oTaxLines.ReturnTotalTax
                    End If

                    CalcContractPricing()

                    'Trap and update margin %
                    flxSales(e.Row, 10) = GetLineMarginPercentage(e.Row, "", 0)

                    FlxAfterEdit(10, e.Row) 'ensures hdn value changes at same time as % margin value

                    ' Unlike the tax code path, FlxAfterEdit for column 9 is called here with its
                    ' sixth optional argument set to True.
                    FlxAfterEdit(9, e.Row, , , , True)

                ElseIf e.Col = 42 Then
                    ' Serial entry is refused for quotes, credit requests, and sales orders whose
                    ' column 78 flag is off.
                    If (TransactionType = SalesType.SalesOrder And CBool(flxSales(e.Row, 78)) = False) Or (TransactionType = SalesType.CreditRequest Or TransactionType = SalesType.Quote) Then
                        Exit Sub
                    End If
                    If Len(flxSales(e.Row, 1)) = 0 Then Exit Sub
                    ' Lines without an item, or with a zero quantity, get no serial entry.
                    If CDec(flxSales(e.Row, 4)) = 0 Then Exit Sub


                    RefreshSerialNumbers(e.Row) 'updates serial number entry if necessary


                ElseIf e.Col = 5 Then

                    ' The serial flag is cleared before the bin picker changes the line's bin.
                    blnSerialNumberAssigned = False
                    openInvLocationBinPicker(e.Row)

                End If

            Catch ex As Exception : ErrorDialog.Show(ex, CType(Me, System.Windows.Forms.Form), False)
                ' Any exception thrown by the buttons above is caught here. It is reported,
                ' then focus returns to the row's item column.
                flxSales.Select(e.Row, 1, True)
            Finally
                ' Runs on every path inside the Try, including each early Exit Sub and every
                ' caught error, so each button click ends with the grid check.
                ValidateGridAddNewIfNeeded()
            End Try

        End If

    End Sub


End Class
End Namespace
