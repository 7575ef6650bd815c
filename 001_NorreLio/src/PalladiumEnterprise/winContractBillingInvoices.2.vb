' Manages the item grid and summary totals of the contract billing invoice window.
' ButtonRemove_Click uses the focused row's inserted flag and the typed search text to decide
' whether to search for an item, clear the row or add a new row. CalcContractPricing walks the
' grid twice: the first pass sums line amounts, adjusted for tax when tax codes are set up, and
' the second asks oContractPricing for a per-part discount based on that sum. CalcTotals sums
' subtotals and tax from each row's stored clTaxLine, applies a trade or manual percentage
' discount, adds delivery cost and its tax, and writes the figures to the summary editors; it
' calls CalcMarginTotals along the way. CalcContractPricing and FetchDeliveryCosts open the shared
' connection cn themselves and close it in Finally, and both calculators do nothing while
' blnDontCalcTotals or blnDiscountLine is set.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.mSystemVariables
Imports NorreLio.PalladiumEnterprise.mStoredProcedures
Imports NorreLio.PalladiumEnterprise.mGlobalFunctions
Imports NorreLio.PalladiumEnterprise.mNumbering
Imports NorreLio.PalladiumEnterprise.winAllowance
Imports NorreLio.PalladiumEnterprise.winAddAttachments
Imports NorreLio.PalladiumEnterprise.winAddINVItem
Imports NorreLio.PalladiumEnterprise.ctlDimension
Imports NorreLio.PalladiumEnterprise.winLoadInWIP
Imports NorreLio.PalladiumEnterprise.winScaleOutWIP
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.PalladiumEnterprise.Palladium.Common.Tax
Imports NorreLio.PalladiumEnterprise.Palladium.Common
Imports Palladium.Controls

Imports System.Collections.ObjectModel
Imports System.Data.SqlClient

Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Grid.TreeList
Imports System.Runtime.InteropServices

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

#Region "Methods"

    ''' <summary>
    ''' Any exception is swallowed here. GetWarehouseDetails runs after every branch that completes
    ''' without throwing.
    ''' </summary>
    Private Sub ButtonRemove_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Try
            ' Copies the cell editor's text into strAutoSearch and selects all of it. If no
            ' TextEdit is active, strAutoSearch keeps whatever value it held before.
            Dim activeEditor As TextEdit = TryCast(tableView1.ActiveEditor, TextEdit)
            If activeEditor IsNot Nothing Then
                activeEditor.SelectionStart = 0
                activeEditor.SelectionLength = TryCast(tableView1.ActiveEditor, TextEdit).Text.Length
                strAutoSearch = activeEditor.Text
            End If

            ' CBool of an empty cell gives False, so a row without the flag is handled as not yet
            ' inserted.
            Dim blnIsInserted = CBool(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, dgDocItems.Columns("blnIsInserted")))

            ' An inserted row with blank search text is cleared. An inserted row with text is
            ' compared against the existing items.
            If blnIsInserted = False Then
                'Normal Procedure for searching and inserting in the empty row
                Vendor(strAutoSearch)
            ElseIf blnIsInserted = True And String.IsNullOrWhiteSpace(strAutoSearch) = True Then
                'Clear the focused row here
                ClearFocusedRow()

            ElseIf blnIsInserted = True And String.IsNullOrWhiteSpace(strAutoSearch) = False Then
                '1. Find out if that item is not already in the grid
                '2. If it is in the grid and the focused rowed text is the same, then insert a row
                Dim strOldPartNumber As String = CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle,
                                                                                    dgDocItems.Columns("strNumbers")))

                ' A new row is added only if the item exists and the focused row still holds the
                ' same part number after CheckItemExistOrNot returns. Clearing strAutoSearch first
                ' stops the next click from searching for it again.
                If CheckItemExistOrNot(strAutoSearch) = True Then
                    Dim strGridPartNumber As String = CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle,
                                                                                    dgDocItems.Columns("strNumbers")))

                    If strOldPartNumber.Equals(strGridPartNumber) Then
                        strAutoSearch = String.Empty
                        InsertRowsIntoGrid()
                    End If

                Else
                    ' The typed text matches no existing item, so the row is emptied before the
                    ' search result is placed in it.
                    ClearFocusedRow()
                    'Normal Procedure for searching and inserting in the empty row
                    Vendor(strAutoSearch)
                End If

            Else
                strAutoSearch = String.Empty
                InsertRowsIntoGrid()
            End If
            GetWarehouseDetails()
        Catch ex As Exception

        End Try
    End Sub

#Region "Populates decimal places and qty places"

    ''' <summary>
    ''' Stores the part's intDecimalQuantity in the form field intDecPlaces. A null part number is
    ''' sent as an empty string. If the part is unknown or the query fails, intDecPlaces keeps its
    ''' previous value.
    ''' </summary>
    Private Sub SetDecimal(Row As Integer, Optional ByRef strPartNumber As String = "")
        Try
            Dim dt As New DataTable
            Using conn As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
                Dim da As New SqlDataAdapter("SELECT intDecimalQuantity FROM tblInv WHERE strPartNumber = @SQPart", conn)
                da.SelectCommand.Parameters.AddWithValue("@SQPart", If(strPartNumber, ""))
                da.Fill(dt)
            End Using
            ' Only the first matching row is read. A DBNull value makes CInt throw, and the empty
            ' Catch then leaves intDecPlaces unchanged.
            If dt.Rows.Count > 0 Then intDecPlaces = CInt(dt.Rows(0)("intDecimalQuantity"))

        Catch ex As Exception
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Writes contract-pricing discounts into the decDiscount cells. Every discount depends on the
    ''' document-wide total, so all lines are totalled before any discount is set.
    ''' </summary>
    Friend Sub CalcContractPricing()
        If blnDontCalcTotals = True Then Exit Sub
        If blnDiscountLine = True Then Exit Sub
        ' With no contract pricing rules loaded there is nothing to apply, and the grid is left as
        ' it is.
        If oContractPricing.Count = 0 Then Exit Sub

        Dim lineTotals As Decimal = 0D
        Try

            ' The shared connection is opened here and closed in Finally, so callers must not
            ' expect cn to stay open afterwards.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim obAmy As ObservableCollection(Of TestObject) = DirectCast(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
            If obAmy Is Nothing Then Exit Sub

            For iRow As Integer = 0 To obAmy.Count - 1
                ' The loop index serves as both the collection index and the grid row handle, so
                ' the two must line up.
                If String.IsNullOrWhiteSpace(obAmy(iRow).strNumbers) = True Then Continue For
                ' A line counts only if field "1" holds a value and field "0" is empty. Rows
                ' failing either test are left out of the total and get no discount.
                If dgDocItems.GetCellValue(iRow, CStr(1)) Is Nothing Then Continue For
                If dgDocItems.GetCellValue(iRow, CStr(0)) IsNot Nothing Then Continue For

                Dim intInvType As Integer = CInt(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strInvType")))
                Dim lineAmount As Decimal

                ' Inventory types 1 and 11 read their price from field "4"; every other type reads
                ' field "12".
                If intInvType = 1 Or intInvType = 11 Then
                    lineAmount = CDec(dgDocItems.GetCellValue(iRow, CStr(4)))
                Else
                    lineAmount = CDec(dgDocItems.GetCellValue(iRow, CStr(12)))
                End If

                Dim decQty As Decimal = CDec(dgDocItems.GetCellValue(iRow, CStr(7)))

                ' Decimal Math.Round rounds half to even. For example, qty 3 × 19.995 = 59.985,
                ' which becomes 59.98.
                lineAmount = Math.Round((decQty * lineAmount), 2)

                Dim LineTotal As Decimal = lineAmount

                If oTaxCodes.TaxNotSetup = False Then
                    'Check if item is tax exempt.

                    Dim oItemTaxExempt As New clTaxExemptions
                    ' InteropHelper.TaxName caches each part's exemption name, and an empty string
                    ' marks a part with none. The database is queried only the first time a part
                    ' is seen.
                    If InteropHelper.TaxName.ContainsKey(CStr(dgDocItems.GetCellValue(iRow,
                                                                                       CStr(1)))) = True Then
                        If InteropHelper.TaxName(CStr(dgDocItems.GetCellValue(iRow,
                                                                              CStr(1)))) <> "" Then
                            oItemTaxExempt.Add(InteropHelper.TaxName(CStr(dgDocItems.GetCellValue(iRow, CStr(1)))))
                        End If
                    Else

                        Dim SqlString As String = "SELECT strTaxName FROM tblInvEx " &
                                                      "WHERE strPartNumber = @SQPart"

                        Dim cmdAmount As New SqlCommand(SqlString, cn)
                        cmdAmount.Parameters.AddWithValue("@SQPart", CStr(dgDocItems.GetCellValue(iRow, CStr(1))))

                        Using readerAmt As SqlDataReader = cmdAmount.ExecuteReader
                            If readerAmt.HasRows = False Then
                                'Add to the tax name dictionary
                                InteropHelper.TaxName.Add(CStr(dgDocItems.GetCellValue(iRow, CStr(1))), "")
                            Else
                                ' Every exemption row is added to this line, but only the first
                                ' name per part goes into the cache. Later cache hits therefore
                                ' give a single exemption.
                                While readerAmt.Read
                                    oItemTaxExempt.Add(CStr(readerAmt.Item(0)))
                                    If InteropHelper.TaxName.ContainsKey(CStr(dgDocItems.GetCellValue(iRow, CStr(1)))) = False Then
                                        InteropHelper.TaxName.Add(CStr(dgDocItems.GetCellValue(iRow, CStr(1))), CStr(readerAmt.Item(0)))
                                    End If
                                End While
                            End If
                            readerAmt.Close()
                        End Using
                    End If

                    ' The line's tax code comes from field "10". For a valid line, lineAmount is
                    ' then reduced to total minus tax, whether or not the entered price included
                    ' tax.
                    Dim oTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oItemTaxExempt)
                    oTaxLine.InputTaxCode = CStr(dgDocItems.GetCellValue(iRow, CStr(10)))
                    oTaxLine.InputLineAmount = lineAmount
                    If oTaxLine.LineNotValid = False Then lineAmount = oTaxLine.ReturnTotal() - oTaxLine.ReturnTotalTax()

                    ' ApplyTaxExcl chooses what goes into the contract total. When it is False,
                    ' the tax-inclusive total is used; for tax-included prices this happens only
                    ' on a valid line. When it is True, tax-included prices add the exclusive
                    ' amount and other lines keep the rounded entered amount.
                    If oContractPricing.ApplyTaxExcl = False Then
                        If oTaxLine.ReturnTaxIncluded = True Then
                            If oTaxLine.LineNotValid = False Then LineTotal = oTaxLine.ReturnTotal()
                        Else
                            LineTotal = oTaxLine.ReturnTotal()
                        End If
                    Else
                        If oTaxLine.ReturnTaxIncluded = True Then
                            If oTaxLine.LineNotValid = False Then LineTotal = lineAmount
                        End If
                    End If


                End If

                ' If tax is not set up, the rounded qty × price is added unchanged.
                lineTotals += LineTotal

            Next

            ' The second pass repeats the first pass's skip tests, so discounts go only to the
            ' rows that were totalled.
            For iRow As Integer = 0 To obAmy.Count - 1

                If String.IsNullOrWhiteSpace(obAmy(iRow).strNumbers) = True Then Continue For
                If dgDocItems.GetCellValue(iRow, CStr(1)) Is Nothing Then Continue For
                If dgDocItems.GetCellValue(iRow, CStr(0)) IsNot Nothing Then Continue For

                Dim discValue As Decimal = oContractPricing.ApplyContractPricing(CStr(dgDocItems.GetCellValue(iRow, CStr(1))), lineTotals)

                If discValue > 0D Then
                    dgDocItems.SetCellValue(iRow, "decDiscount", discValue)
                Else
                    ' When there is no discount, the cell is set to an empty string and
                    ' FlxAfterEdit is called for 8 on this row, so that row's after-edit handling
                    ' runs.
                    dgDocItems.SetCellValue(iRow, "decDiscount", "")
                    Me.FlxAfterEdit(8, iRow, False, False, True, False, False, False, False)
                End If

            Next

        Catch ex As Exception

            ' The error is shown rather than rethrown, and Finally still closes cn.
            ErrorDialog.Show(ex, parentForm, False)

        Finally
            Try
                ' Errors while closing are ignored so they don't replace the error already
                ' reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Runs the given SQL text as written against the current connection string. Returns a
    ''' DataTable, or Nothing on any error, so callers must test for Nothing.
    ''' </summary>
    Public Shared Function GetDBRecordsasDataset(ByVal sqlString As String) As DataTable
        Try
            Dim dataSet As New DataTable
            Dim sConnectionString As String = mSysVariables.PL_CurrentConnectionString
            Dim Connection As New SqlClient.SqlConnection(sConnectionString)
            Connection.Open()

            Dim DataAdapter As New SqlClient.SqlDataAdapter(sqlString, Connection)
            ' Closing before Fill works because SqlDataAdapter.Fill opens a closed connection
            ' itself and closes it again when done.
            Connection.Close()
            DataAdapter.Fill(dataSet)

            Return dataSet
        Catch ex As Exception
        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' Computes subtotal, discount, tax, delivery, weights and grand total from the grid and writes
    ''' each to its editor. blnBypassMatrixType turns off the matrix trade-discount path.
    ''' </summary>
    Friend Sub CalcTotals(Optional ByVal blnBypassMatrixType As Boolean = False)

        If blnDontCalcTotals = True Then Exit Sub

        If blnDiscountLine = True Then
            Exit Sub
        End If

        Dim LineTotals As Decimal = 0D
        Dim DiscountTotals As Decimal = 0D
        Dim TaxTotals As Decimal = 0D

        Dim decTaxDiscount As Decimal = 0D
        Dim decTotalTaxableDiscountedAmount As Decimal = 0D
        Dim decTotalTaxableAmount As Decimal = 0D

        Dim blnDiscOK As Boolean = False

        Dim decWeight As Decimal = 0D
        Dim decVolumetricWeight As Decimal = 0D

        Try

            ' Rows without a part number are skipped. Other rows add either their tax line's
            ' figures or, when they have none, the raw strAmount.
            Dim mydate As ObservableCollection(Of TestObject) = DirectCast(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))

            If mydate IsNot Nothing Then
                For iRow As Integer = 0 To mydate.Count - 1
                    If String.IsNullOrWhiteSpace(mydate(iRow).strNumbers) = True Then Continue For

                    'Object has an item on it.

                    If oTaxCodes.TaxNotSetup = False And dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strTaxObject")) IsNot Nothing And TypeOf dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strTaxObject")) Is clTaxLine Then
                        ' A row contributes its clTaxLine subtotal and tax only when strTaxObject
                        ' really holds a clTaxLine. Otherwise strAmount is added with no tax.
                        Dim thisTaxObject As clTaxLine = TryCast(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strTaxObject")), clTaxLine)

                        LineTotals += thisTaxObject.ReturnSubTotal
                        TaxTotals += thisTaxObject.ReturnTotalTax

                        ' Under matrix trade discounts, only parts covered by oTradeDiscounts
                        ' build the discountable base, and decTotalTaxableAmount gathers their
                        ' tax.
                        If blnMatrixType = True And blnBypassMatrixType = False Then
                            If oTradeDiscounts.PartNumberIncluded(CStr(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strNumbers")))) = True Then
                                decTotalTaxableDiscountedAmount += thisTaxObject.ReturnSubTotal
                                decTotalTaxableAmount += thisTaxObject.ReturnTotalTax
                            End If
                        End If

                    Else
                        'Item is not a controlled one.
                        LineTotals += CDec(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strAmount")))

                        If blnMatrixType = True And blnBypassMatrixType = False Then
                            If oTradeDiscounts.PartNumberIncluded(CStr(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strNumbers")))) = True Then
                                decTotalTaxableDiscountedAmount += CDec(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strAmount")))
                            End If
                        End If

                    End If

                    ' Weights are summed only when blnActivateProcessingDoc is set. Each is
                    ' quantity × decMass, or quantity × decVolumetricWeight for the volumetric
                    ' figure.
                    If CBool((dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strQty")) <> Nothing) And blnActivateProcessingDoc) Then
                        decWeight += CDec(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strQty")) * dgDocItems.GetCellValue(iRow, dgDocItems.Columns("decMass")))
                        decVolumetricWeight += CDec(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strQty")) * dgDocItems.GetCellValue(iRow, dgDocItems.Columns("decVolumetricWeight")))
                    End If

                Next
            End If

            '10.1.03 Address the discount.
            If CBool(blnMatrixType = True And blnBypassMatrixType = False And (Not btnRecord.Tag = "Record")) Then
                ' When btnRecord's Tag is "Record", the trade discount is not recalculated.
                ' Otherwise ApplyDiscount chooses the base: the covered parts if it returns True,
                ' the whole subtotal if not. The resulting percentage goes into nudDiscount.
                blnDiscOK = oTradeDiscounts.ApplyDiscount()
                If blnDiscOK = True Then
                    nudDiscount.Value = oTradeDiscounts.TradeDiscountAllowed(decTotalTaxableDiscountedAmount)
                Else
                    nudDiscount.Value = oTradeDiscounts.TradeDiscountAllowed(LineTotals)
                End If
            End If

            ' The margin is taken from the grid before any discount, so the document discount does
            ' not change it.
            CalcMarginTotals()

            ' Example: LineTotals 200, TaxTotals 30, discount 10%. DiscountTotals is -20,
            ' nudSubTotal keeps 200, nudDiscount_Copy shows 20, LineTotals becomes 180 and
            ' decTaxDiscount is -3.
            If nudDiscount.Value > 0 Then

                If CBool(blnMatrixType = True And blnBypassMatrixType = False And (Not btnRecord.Tag = "Record") And blnDiscOK = True) Then
                    ' When a matrix discount applies, only the covered subtotal and its tax are
                    ' reduced. Uncovered lines keep their full value.
                    DiscountTotals = Math.Round(decTotalTaxableDiscountedAmount * (nudDiscount.Value / 100), 2) * -1
                    nudSubTotal.Value = LineTotals
                    nudDiscount_Copy.Value = CDec(CStr(DiscountTotals).Replace("-", ""))
                    LineTotals += Math.Round((decTotalTaxableDiscountedAmount * (nudDiscount.Value / 100)), 2) * -1
                    decTaxDiscount = Math.Round((decTotalTaxableAmount * (nudDiscount.Value / 100)), 2) * -1
                Else
                    ' At 100% the discount is the exact negated subtotal, with no rounding step.
                    If nudDiscount.Value = 100D Then
                        DiscountTotals = LineTotals * -1D
                    Else
                        DiscountTotals = Math.Round(LineTotals * (nudDiscount.Value / 100), 2) * -1D
                    End If
                    nudSubTotal.Value = LineTotals
                    nudDiscount_Copy.Value = CDec(CStr(DiscountTotals).Replace("-", ""))
                    LineTotals += Math.Round((LineTotals * (nudDiscount.Value / 100)), 2) * -1
                    decTaxDiscount = Math.Round((TaxTotals * (nudDiscount.Value / 100)), 2) * -1
                End If

            Else
                nudSubTotal.Value = LineTotals
                nudDiscount_Copy.Value = CDec(CStr(DiscountTotals).Replace("-", ""))
            End If

            ' Negative quantities can make the sums negative, so the weights are shown as
            ' magnitudes; for example, -2.5 is shown as 2.5.
            If decWeight < 0 Then decWeight *= -1D
            If decVolumetricWeight < 0 Then decVolumetricWeight *= -1D

            nudWeightCL.Value = Math.Round(decWeight, 3)
            nudVolumetricCL.Value = Math.Round(decVolumetricWeight, 3)

            TaxTotals += decTaxDiscount

            ' nudTaxVat shows only the tax discount, which is zero or negative, not the full tax.
            nudTaxVat.Value = decTaxDiscount

            Dim decTaxRate As Decimal = 0D
            Dim decDeliveryCost As Decimal = 0D

            ' On a credit, the manually entered delivery cost is forced negative and no delivery
            ' tax is added. Otherwise CalcDeliveryCost is given both locals, and their values
            ' afterwards feed the delivery editor and the tax total.
            If blnCreditBtnSelected = True Then
                If nudDeliveryCost.Value > 0D Then nudDeliveryCost.Value *= -1D
                decDeliveryCost = nudDeliveryCost.Value
            Else
                CalcDeliveryCost(decDeliveryCost, decTaxRate)
                nudDeliveryCost.Value = decDeliveryCost
            End If

            TaxTotals += decTaxRate

            nudTax.Value = TaxTotals

            ' Continuing the example with delivery 50 and delivery tax 7.5: tax is 30 - 3 + 7.5 =
            ' 34.5, and the total is 180 + 34.5 + 50 = 264.5.
            nudTotal.Value = LineTotals + TaxTotals + decDeliveryCost


            ' A discount can be entered only while the subtotal is non-zero.
            If nudSubTotal.Value <> 0 Then
                nudDiscount.IsEnabled = True
            Else
                nudDiscount.IsEnabled = False
            End If

            If mydate IsNot Nothing AndAlso mydate.Count > 1 Then
                Dim dec As Decimal = CDec(dgDocItems.GetCellValue(1, CStr(4)))
            End If

        Catch ex As Exception

            ' On any failure the error is shown and the form is cleared through ClearForm(True,
            ' True).
            ErrorDialog.Show(ex, parentForm, False)
            ClearForm(True, True)

        End Try
    End Sub

    ''' <summary>
    ''' Appends this document's delivery-cost lines to dtDeliveryCosts without clearing the table
    ''' first. Column 0 is set True, and the remaining five columns are filled, as strings, with the
    ''' part number, description, exclusive line total, tax code and billing method.
    ''' </summary>
    Private Sub FetchDeliveryCosts()

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdTaxCode = New SqlClient.SqlCommand

            cmdTaxCode = New SqlClient.SqlCommand("SELECT strPartNumber, strPartDesc, decLineTotExc, strTaxCode, intBillingMethod " &
                                                  "FROM tblContractBillDT " &
                                                  "WHERE bitDelCost = 1 AND strContDocID = @SQstrContDocID", cn)

            ' Matches on the document number currently in txtDocNumber.
            cmdTaxCode.Parameters.AddWithValue("@SQstrContDocID", txtDocNumber.Text)

            ' Reader errors are shown here. The connection is still closed in the outer
            ' Finally.
            Try
                ' A DBNull in any selected column makes CStr throw, and the inner Catch reports
                ' it. Rows added before that point remain in the table.
                Using readerTaxCode As SqlClient.SqlDataReader = cmdTaxCode.ExecuteReader
                    If readerTaxCode.HasRows = True Then
                        Do While readerTaxCode.Read
                            Dim DeliveryCostRow As DataRow = dtDeliveryCosts.NewRow()
                            DeliveryCostRow(0) = True
                            DeliveryCostRow(1) = CStr(readerTaxCode(0))
                            DeliveryCostRow(2) = CStr(readerTaxCode(1))
                            DeliveryCostRow(3) = CStr(readerTaxCode(2))
                            DeliveryCostRow(4) = CStr(readerTaxCode(3))
                            DeliveryCostRow(5) = CStr(readerTaxCode(4))
                            dtDeliveryCosts.Rows.Add(DeliveryCostRow)

                        Loop
                    End If
                    readerTaxCode.Close()
                End Using

            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try

        Catch ex As Exception

        Finally
            Try
                ' Errors while closing are ignored. Connection-open errors caught by the outer
                ' Catch are not shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try


    End Sub

    ''' <summary>
    ''' Sets nudMarginTotal to (sell − cost) / sell × 100. Example: one type-1 line with subtotal
    ''' 100, exchange rate 1, qty 2 and buyout cost 30 gives sell 100, cost 60 and a margin of
    ''' 40.00.
    ''' </summary>
    Private Sub CalcMarginTotals()

        Dim decCostTotals As Decimal = 0
        Dim decSellTotals As Decimal = 0
        Dim decMarginTotal As Decimal

        Dim decLineExtension As Decimal = 0
        Dim decCostPrice As Decimal = 0
        Dim decQty As Decimal = 0

        Dim mydate As ObservableCollection(Of TestObject) = DirectCast(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))

        If mydate IsNot Nothing Then
            For iRow As Integer = 0 To mydate.Count - 1

                ' Rows whose part number is empty or Nothing add neither sell nor cost.
                If Not dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strNumbers")) = "" Then
                    If Not dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strNumbers")) = Nothing Then
                        decLineExtension = 0
                        ' Unlike CalcTotals, the value is not type-checked first. If strTaxObject
                        ' holds something other than a clTaxLine, CType throws and the caller's
                        ' handler receives the error.
                        If oTaxCodes.TaxNotSetup = False And dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strTaxObject")) IsNot Nothing Then
                            'Object has an item on it.
                            decLineExtension = CType(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strTaxObject")), clTaxLine).ReturnSubTotal
                        Else
                            'Item is not a controlled one.
                            decLineExtension = CDec(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strAmount")))
                            decLineExtension = CDec(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strAmount")))
                        End If

                        ' Sell amounts are converted by nudExchange, but buyout cost is used as
                        ' stored. Only inventory types 1 and 11 add cost.
                        decLineExtension = decLineExtension * nudExchange.Value
                        decCostPrice = CDec(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("decBuyoutCost")))
                        decQty = CDec(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strQty")))
                        decSellTotals = decSellTotals + decLineExtension
                        If CInt(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strInvType"))) = 1 Or CInt(dgDocItems.GetCellValue(iRow, dgDocItems.Columns("strInvType"))) = 11 Then decCostTotals = decCostTotals + (decCostPrice * decQty)
                    End If
                End If
            Next
        End If

        ' When sell totals are zero or negative, the margin stays 0 and no division happens.
        If decSellTotals > 0 Then
            decMarginTotal = ((decSellTotals - decCostTotals) / decSellTotals) * 100
        End If

        nudMarginTotal.Value = Math.Round(decMarginTotal, 2)


    End Sub

#End Region

End Class
End Namespace
